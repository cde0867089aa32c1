/*
 * Checks the typed BuyList data set through its 購入 table. The tests cover typed row values, the
 * refusal of null fields, the order of row events, and Clone. They also check that rows survive a
 * round trip through both BinaryFormatter and XmlSerializer. Each test builds its own BuyList,
 * mostly through WithOneRow, so no state is shared between tests.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.IO;
using System.Runtime.Serialization.Formatters.Binary;
using System.Xml.Serialization;
using DataNavi_UI;
using Xunit;

namespace CSharp.Tests
{
    public class BuyListTests
    {
        /// <summary>
        /// Gives every test a fresh set with the same single row, so the asserted values below stay
        /// in step with this one call.
        /// </summary>
        static BuyList WithOneRow()
        {
            BuyList list = new BuyList();
            list.購入.Add購入Row("A001", "りんご", 120, 10, "青果市場", new DateTime(2004, 4, 1));
            return list;
        }

        [Fact]
        public void Add購入RowStoresTypedValues()
        {
            BuyList.購入Row row = WithOneRow().購入[0];
            Assert.Equal("A001", row.商品コード);
            Assert.Equal("りんご", row.商品名);
            // The price and quantity are passed as int but read back as long, so the expected
            // values carry the L suffix.
            Assert.Equal(120L, row.単価);
            Assert.Equal(10L, row.数量);
            Assert.Equal("青果市場", row.購入先名);
            Assert.Equal(new DateTime(2004, 4, 1), row.購入日);
        }

        [Fact]
        public void ANullValueIsRefusedAndNoRowIsStored()
        {
            BuyList list = new BuyList();
            // The null name makes Add購入Row throw NoNullAllowedException before the row joins the
            // table, so the count stays zero.
            Assert.Throws<NoNullAllowedException>(() => list.購入.Add購入Row("A001", null, 120, 10, "青果市場", DateTime.Today));
            Assert.Equal(0, list.購入.Count);
        }

        [Fact]
        public void RowEventsAreRaisedAndRemove購入RowRemovesTheRow()
        {
            BuyList list = new BuyList();
            List<string> seen = new List<string>();
            list.購入.購入RowChanging += (s, e) => seen.Add("Changing " + e.Action);
            list.購入.購入RowChanged += (s, e) => seen.Add("Changed " + e.Action);
            list.購入.購入RowDeleting += (s, e) => seen.Add("Deleting " + e.Row.商品コード);
            list.購入.購入RowDeleted += (s, e) => seen.Add("Deleted " + e.Action);
            BuyList.購入Row row = list.購入.Add購入Row("A001", "りんご", 120, 10, "青果市場", DateTime.Today);
            list.購入.Remove購入Row(row);
            // An add raises Changing then Changed with Action Add. A remove raises Deleting, whose
            // row still reads A001, then Deleted with Action Delete.
            Assert.Equal(new[] { "Changing Add", "Changed Add", "Deleting A001", "Deleted Delete" }, seen);
            Assert.Equal(0, list.購入.Count);
        }

        [Fact]
        public void CloneKeepsTheTypedTable()
        {
            BuyList clone = (BuyList)WithOneRow().Clone();
            // DataSet.Clone copies the schema but no rows, so the clone starts empty while still
            // offering the typed Add購入Row.
            Assert.Equal(0, clone.購入.Count);
            Assert.Equal("りんご", clone.購入.Add購入Row("A002", "りんご", 80, 1, "山田商店", DateTime.Today).商品名);
        }

        [Fact]
        public void ABinaryFormatterRoundTripGivesTheRowsBack()
        {
            MemoryStream stream = new MemoryStream();
            new BinaryFormatter().Serialize(stream, WithOneRow());
            // Rewinding is needed because Serialize leaves the stream at its end.
            stream.Position = 0;
            BuyList copy = (BuyList)new BinaryFormatter().Deserialize(stream);
            Assert.Equal("りんご", copy.購入[0].商品名);
            Assert.Equal(10L, copy.購入[0].数量);
        }

        [Fact]
        public void AnXmlSerializerRoundTripGivesTheRowsBack()
        {
            XmlSerializer serializer = new XmlSerializer(typeof(BuyList));
            StringWriter writer = new StringWriter();
            serializer.Serialize(writer, WithOneRow());
            // The XML text is read back from a new reader, so the copy shares nothing with the
            // serialized set.
            BuyList copy = (BuyList)serializer.Deserialize(new StringReader(writer.ToString()));
            Assert.Equal("りんご", copy.購入[0].商品名);
            Assert.Equal(new DateTime(2004, 4, 1), copy.購入[0].購入日);
        }
    }
}
