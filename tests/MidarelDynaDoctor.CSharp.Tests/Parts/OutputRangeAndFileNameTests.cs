/*
 * Tests that SplitOutputRangeFactory cuts a row count into consecutive ranges, each with its own
 * numbered destination file, and that FileNameUtility picks the next unused output name and counts
 * up a number inside a file name. The file-name test works in its own temporary directory and
 * deletes it afterwards.
 */
using System.IO;
using System.Linq;
using Midarel.DynaDoctor.Ranges;
using Midarel.DynaDoctor.Utility;
using Xunit;

namespace MidarelDynaDoctor.CSharp.Tests.Parts
{
    // 005: how the CSV output is cut into files and how those files are named.
    public class OutputRangeAndFileNameTests
    {
        /// <summary>
        /// With 10 passed to the factory, 19 rows become "0:10,10:9" and 20 rows "0:10,10:10"; 0
        /// rows give no ranges, so the joined string is empty.
        /// </summary>
        [Theory]
        [InlineData(19, "0:10,10:9")]
        [InlineData(20, "0:10,10:10")]
        [InlineData(0, "")]
        public void Split_ranges_cover_every_row_once(int maxCount, string expected)
        {
            var ranges = new SplitOutputRangeFactory(10).Create(Path.Combine("out", "rec1.csv"), maxCount).ToList();

            Assert.Equal(expected, string.Join(",", ranges.Select(r => r.StartIndex + ":" + r.Count)));
            // Each range after the first writes to the next numbered file.
            Assert.Equal(ranges.Select((r, i) => Path.Combine("out", "rec" + (i + 1) + ".csv")), ranges.Select(r => r.Destination));
        }

        [Fact]
        public void Output_file_name_takes_the_next_free_number()
        {
            // A randomly named subdirectory keeps files already in the temp folder from changing
            // which numbers count as free.
            var dir = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName());
            Directory.CreateDirectory(dir);
            try
            {
                var source = Path.Combine(dir, "rec.dd5");
                var first = FileNameUtility.CreateFileName(source, "IDU1", ".csv", true);
                // Creating the first file takes that name, so the next call has to add "-1".
                File.WriteAllText(first, "");

                Assert.Equal(dir + @"\rec_IDU1.csv", first);
                Assert.Equal(dir + @"\rec_IDU1-1.csv", FileNameUtility.CreateFileName(source, "IDU1", ".csv", true));
                Assert.Equal(dir + @"\rec_IDU1-1.csv", FileNameUtility.CreateFileName(source, "IDU1", ".csv"));
                File.Delete(first);
            }
            finally
            {
                Directory.Delete(dir, true);
            }
        }

        [Fact]
        public void Increment_file_name_counts_up_the_last_number()
        {
            // Only the last number changes, from 12 to 13, while the "a" after it and the folder
            // stay the same.
            Assert.Equal(Path.Combine("out", "data13a.csv"), FileNameUtility.IncrementFileName(Path.Combine("out", "data12a.csv")));
        }
    }
}
