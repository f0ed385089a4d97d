/*
 * Checks the counter and system metric records: counting, XML round trips, writing into DataSet
 * tables, and the empty case. ToXml and FromXml pass a record's WriteXml and ReadXml through a
 * string, so each round trip writes one record and reads it into a fresh one.
 */
using System;
using System.Data;
using System.IO;
using System.Xml;
using Renlarex.OfficeLine.Saip.Metrics;
using Xunit;

namespace Renlarex.OfficeLine.Saip.Metrics.Tests
{
    public class MetricsTests
    {
        private static string ToXml(Action<XmlWriter> write)
        {
            StringWriter text = new StringWriter();
            using (XmlWriter writer = XmlWriter.Create(text))
            {
                write(writer);
            }
            // This runs after the using block, whose Dispose flushes the writer, so the text is
            // complete.
            return text.ToString();
        }

        private static void FromXml(string xml, Action<XmlReader> read)
        {
            using (XmlReader reader = XmlReader.Create(new StringReader(xml)))
            {
                // Moves past the XML declaration to the root element, where ReadXml starts.
                reader.MoveToContent();
                read(reader);
            }
        }

        [Fact]
        public void CounterData_CountsAndSurvivesXmlRoundTrip()
        {
            CounterData counter = new CounterData();
            counter.IdToCount = "Artikel";
            counter.IdToCount = "Artikel";
            // Assigning the same id twice counts it twice, and the empty id adds no entry, so only
            // Artikel and Beleg remain.
            counter.IdToCount = "";
            counter.SetIdWithCount("Beleg", 7);
            // SetIdWithCount sets the count instead of adding to it, so Beleg ends at 3, not 10.
            counter.SetIdWithCount("Beleg", 3);

            CounterData copy = new CounterData();
            FromXml(ToXml(counter.WriteXml), copy.ReadXml);

            Assert.Equal(counter.Id, copy.Id);
            Assert.Equal(2u, copy.Metrics["Artikel"]);
            Assert.Equal(3u, copy.Metrics["Beleg"]);
            Assert.Equal(2, copy.Metrics.Count);
        }

        [Fact]
        public void CounterData_CountsEveryIdOfThreadsCountingAtOnce()
        {
            CounterData counter = new CounterData();
            // Eight bodies each count the same 2000 ids, so every id must end at 8, with no count
            // lost when bodies run at once.
            System.Threading.Tasks.Parallel.For(0, 8, thread =>
            {
                for (int i = 0; i < 2000; i++)
                {
                    counter.IdToCount = "Id" + i;
                }
            });

            Assert.Equal(2000, counter.Metrics.Count);
            Assert.All(counter.Metrics.Values, count => Assert.Equal(8u, count));
        }

        [Fact]
        public void SystemData_SurvivesXmlRoundTrip()
        {
            SystemData system = new SystemData();
            system["OSName"] = "Linux";
            system["CPUName"] = "x";
            // A second assignment replaces the value, and a key that was never set reads as null.
            system["CPUName"] = "Xeon";

            SystemData copy = new SystemData();
            FromXml(ToXml(system.WriteXml), copy.ReadXml);

            Assert.Equal(system.Id, copy.Id);
            Assert.Equal("Linux", copy["OSName"]);
            Assert.Equal("Xeon", copy["CPUName"]);
            Assert.Null(copy["Unknown"]);
        }

        [Fact]
        public void WriteTable_AddsRowsWithSessionAndAppendsToExistingTable()
        {
            Guid session = Guid.NewGuid();
            CounterData counter = new CounterData { SessionId = session };
            counter.SetIdWithCount("Beleg", 5);
            SystemData system = new SystemData { SessionId = session };
            system["OSName"] = "Linux";
            DataSet data = new DataSet();

            counter.WriteTable(data);
            // Writing the counter a second time appends another row instead of replacing the rows
            // already in the table.
            counter.WriteTable(data);
            system.WriteTable(data);

            DataTable counters = data.Tables["OLMetricCounter"];
            Assert.Equal(2, counters.Rows.Count);
            Assert.Equal(CounterData.TypeGuid, counters.Rows[1]["Type"]);
            Assert.Equal(session, counters.Rows[1]["Session"]);
            Assert.Equal(5u, counters.Rows[1]["DataValue"]);
            DataRow row = data.Tables["OLMetricsSystem"].Rows[0];
            Assert.Equal(SystemData.TypeGuid, row["Type"]);
            Assert.Equal("OSName", row["DataKey"]);
            Assert.Equal("Linux", row["DataValue"]);
        }

        [Fact]
        public void EmptyMetrics_WriteNoTableAndNoXml()
        {
            DataSet data = new DataSet();
            new CounterData().WriteTable(data);
            new SystemData().WriteTable(data);

            // Records with no values add no table to the DataSet and write no text containing
            // Metric.
            Assert.Empty(data.Tables);
            Assert.DoesNotContain("Metric", ToXml(new CounterData().WriteXml));
            Assert.DoesNotContain("Metric", ToXml(new SystemData().WriteXml));
        }
    }
}
