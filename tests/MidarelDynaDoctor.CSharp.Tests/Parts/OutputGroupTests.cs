/*
 * Covers the output groups used by the CSV output. OutputGroupManager reads groups from an XML
 * file. Generate(n) makes a copy for unit n, replacing {no} with n in the suffix and in every
 * filter section, and leaves the template unchanged. A file name that is not .xml is refused.
 * IndicationFilterEngine picks items by section, key and order, following the order of the
 * settings, and renames only its copies.
 */
using System;
using System.IO;
using System.Linq;
using Midarel.DynaDoctor.Entity;
using Midarel.DynaDoctor.Filters;
using Midarel.DynaDoctor.Groups;
using Xunit;

namespace MidarelDynaDoctor.CSharp.Tests.Parts
{
    // 005: the output group file the CSV output reads and the groups it makes per connected unit.
    public class OutputGroupTests
    {
        /// <summary>
        /// The indoor setting carries Order 2 and ReplaceName, so the test can check that these
        /// survive Generate unchanged.
        /// </summary>
        private const string GroupXml =
            "<ArrayOfOutputGroup>" +
            "<OutputGroup Type=\"Outdoor\" UnitNo=\"1\" Suffix=\"ODU{no}\"><FilterSettings>" +
            "<FilterSetting Section=\"Outdoor{no}\" Key=\"Td\" Order=\"1\" /></FilterSettings></OutputGroup>" +
            "<OutputGroup Type=\"Indoor\" UnitNo=\"1\" Suffix=\"IDU{no}\"><FilterSettings>" +
            "<FilterSetting Section=\"Indoor{no}\" Key=\"Ta\" Order=\"2\" ReplaceName=\"Room\" /></FilterSettings></OutputGroup>" +
            "</ArrayOfOutputGroup>";

        [Fact]
        public void Group_file_is_read_and_each_unit_gets_its_own_group()
        {
            var path = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName() + ".xml");
            File.WriteAllText(path, GroupXml);
            try
            {
                // Picks the first Indoor group, read from the file as a template with {no} still
                // in place.
                var template = new OutputGroupManager().Read(path).First(g => g.Type == OutputGroupType.Indoor);
                // Unit 3: "IDU{no}" becomes "IDU3" and "Indoor{no}" becomes "Indoor3". Key, Order
                // and ReplaceName stay as read.
                var unit = template.Generate(3);

                Assert.Equal(new object[] { 3, "IDU3", "Indoor3", "Ta", 2, "Room" },
                    new object[] { unit.UnitNo, unit.Suffix, unit.FilterSettings[0].Section, unit.FilterSettings[0].Key, unit.FilterSettings[0].Order, unit.FilterSettings[0].ReplaceName });
                // The template stays as read, for the next unit.
                Assert.Equal("IDU{no}", template.Suffix);
                Assert.Equal("Indoor{no}", template.FilterSettings[0].Section);
            }
            finally
            {
                File.Delete(path);
            }
        }

        [Fact]
        public void Group_file_of_another_kind_is_refused()
        {
            // The file does not exist, yet an ArgumentException is expected rather than a file
            // error, so the name is refused before anything is opened.
            Assert.Throws<ArgumentException>(() => new OutputGroupManager().Read("OutputGroup.txt"));
        }

        [Fact]
        public void Filter_takes_the_unit_items_in_setting_order_and_renames_copies()
        {
            var indoor = new IndicationEntity { Section = "Indoor1" };
            indoor.Items.Add(new IndicationItem { Key = "Ta", Order = 1, Name = "Ta" });
            indoor.Items.Add(new IndicationItem { Key = "Tc1", Order = 1, Name = "Tc1" });
            indoor.Items.Add(new IndicationItem { Key = "Tc2", Order = 2, Name = "Tc2" });
            // Two items share key Tc2, with orders 2 and 1. The regex setting asks for order 1, so
            // only this later item is picked.
            indoor.Items.Add(new IndicationItem { Key = "Tc2", Order = 1, Name = "Tc2" });
            var source = new IndicationCollection();
            source.Add(indoor);
            var template = new OutputGroup { Type = OutputGroupType.Indoor };
            template.FilterSettings.Add(new FilterSetting { Section = "Indoor{no}", Key = @"Tc\d", Order = 1, UseKeyRegex = true });
            template.FilterSettings.Add(new FilterSetting { Section = "Indoor{no}", Key = "Ta", Order = 1, ReplaceName = "Room" });
            // Source has no Outdoor1 section, so this setting adds nothing.
            template.FilterSettings.Add(new FilterSetting { Section = "Outdoor{no}", Key = "Ta", Order = 1 });

            // Generate(1) turns the sections into Indoor1, Indoor1 and Outdoor1. The regex setting
            // picks Tc1 and Tc2 (order 1), then the Ta setting picks Ta and names it Room. Ta
            // comes last even though it is first in Items, because results follow the settings.
            var items = new IndicationFilterEngine().Filter(source, template.Generate(1).FilterSettings);

            Assert.Equal(new[] { "Tc1", "Tc2", "Room" }, items.Select(i => i.Name));
            // The source item still reads "Ta", so the rename applied only to the returned copy.
            Assert.Equal("Ta", indoor.Items[0].Name);
        }
    }
}
