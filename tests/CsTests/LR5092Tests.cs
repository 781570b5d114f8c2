/*
 * xUnit tests for the collector settings code, using one sample collector built by Collector. They
 * cover writing that sample to an XML file and reading it back, converting it to runtime settings,
 * and change detection between two settings objects. They also check error statuses for missing or
 * broken files, row reuse in the equipment table, and SD card SET files. Several tests rely on
 * static collections (DtdgvMessage, saveName, saveNamePath, arrSET) that persist between tests, so
 * those tests clear them first.
 */
using System;
using System.Collections;
using System.Collections.Generic;
using System.IO;
using System.Xml.Serialization;
using Brilavel.LR5000.Comm;
using Brilavel.LR5000.Comm.ClassLR5000Info;
using LR5092;
using Xunit;

namespace CsTests
{
    public class LR5092Tests
    {
        /// <summary>
        /// Builds one sample with a memory set and a single SD list entry, whose values are checked
        /// later: alarm HiLimt 30.5, unit "kPa", and an LR5051 card with CH2 range 4.
        /// </summary>
        private static LR5092SetXml Collector()
        {
            LR5092SetXml xml = new LR5092SetXml();
            xml.ModuleNum = 151;
            xml.Serial = "5092001";
            xml.ModuleComment = "Hall";
            xml.IsMachine = true;
            xml.MemerySet = new MemerySetXml();
            xml.MemerySet.SetNum = 1;
            xml.MemerySet.ModuleNum = (int)LR500ModelKind.LR5001;
            xml.MemerySet.IntervalSec = 300;
            xml.MemerySet.RecStartTime = 765432100;
            xml.MemerySet.CH1.Enabled = true;
            xml.MemerySet.CH1.CHComment = "Temp";
            xml.MemerySet.CH1.Alarm.Enabled = true;
            xml.MemerySet.CH1.Alarm.HiLimt = 30.5f;
            xml.MemerySet.CH1.ScalingSetting.A = 2.5f;
            xml.MemerySet.CH1.ScalingSetting.UintString = "kPa";
            MemerySetXml card = new MemerySetXml();
            card.SetNum = 1;
            card.ModuleNum = (int)LR500ModelKind.LR5051;
            card.CH2.Range = 4;
            xml.SDList.Add(card);
            return xml;
        }

        /// <summary>
        /// Serializes to a string so two objects can be compared by content, since the test does
        /// not rely on any Equals on LR5092SetXml.
        /// </summary>
        private static string Text(LR5092SetXml xml)
        {
            StringWriter writer = new StringWriter();
            new XmlSerializer(typeof(LR5092SetXml)).Serialize(writer, xml);
            return writer.ToString();
        }

        [Fact]
        public void CollectorSettingsWrittenToXmlReadBackEqual()
        {
            // A Guid in "N" format (32 hex digits, no hyphens) gives each run its own temp file
            // name, so runs cannot clash.
            string file = Path.Combine(Path.GetTempPath(), "SET_" + Guid.NewGuid().ToString("N") + ".xml");
            LR5092SetXml written = Collector();
            LR5092XmlSerializer<LR5092SetXml> serializer = new LR5092XmlSerializer<LR5092SetXml>();
            Assert.Equal(LR5092Status.LR5092_OK, serializer.SerializerSDCardSetData(file, written));
            // The target is created up front because DeserializeLR5092SetData takes it by ref.
            LR5092SetXml read = new LR5092SetXml();
            Assert.Equal(LR5092Status.LR5092_OK, serializer.DeserializeLR5092SetData(file, ref read));
            File.Delete(file);
            // Equal XML text means every serialized field survived the file round trip.
            Assert.Equal(Text(written), Text(read));

            LR5092Settings settings = new LR5092Settings();
            // The asserts below check the mapping: IsMachine becomes fSendClosk,
            // ScalingSetting.UintString becomes Scaling.UnitString, and the first SDList entry
            // becomes SD_LR5000Settings[0].
            LR5092CollectorSet.ConvertXMLToLRSetting(read, settings);
            Assert.True(settings.fSendClosk);
            Assert.Equal(30.5f, settings.LR5000Settings.CH1.Alarm.HiLimt);
            Assert.Equal("kPa", settings.LR5000Settings.CH1.Scaling.UnitString);
            Assert.Equal((int)LR500ModelKind.LR5051, settings.SD_LR5000Settings[0].ModuleKind);
            Assert.Equal(4, settings.SD_LR5000Settings[0].CH2.Range);
        }

        [Fact]
        public void AlarmAndScalingValuesCountOnlyWhileSwitchedOn()
        {
            LR5000Settings saved = new LR5000Settings();
            LR5000Settings edited = new LR5000Settings();
            edited.CH1.Alarm.HiLimt = 99f;
            edited.CH2.Scaling.A = 3f;
            // Both alarms are off, so the differing HiLimt and scaling A are expected not to count
            // as a change.
            Assert.False(LR5092CollectorSet.CheckSettingsChange(edited, saved));
            // Switching the alarm on in both objects makes the HiLimt difference of 99 against the
            // default count as a change.
            saved.CH1.Alarm.Enabled = edited.CH1.Alarm.Enabled = true;
            Assert.True(LR5092CollectorSet.CheckSettingsChange(edited, saved));
            // A null edited object against a saved one counts as a change, while two nulls do not.
            Assert.True(LR5092CollectorSet.CheckSettingsChange(null, saved));
            Assert.False(LR5092CollectorSet.CheckSettingsChange(null, null));
        }

        [Fact]
        public void AFileWithoutMemorySetLeavesNoMemorySettings()
        {
            LR5092SetXml xml = Collector();
            // Without MemerySet the conversion leaves LR5000Settings null but still fills
            // SD_LR5000Settings from the one SDList entry.
            xml.MemerySet = null;
            LR5092Settings settings = new LR5092Settings();
            LR5092CollectorSet.ConvertXMLToLRSetting(xml, settings);
            Assert.Null(settings.LR5000Settings);
            Assert.Single(settings.SD_LR5000Settings);
        }

        [Fact]
        public void AMissingOrBrokenSettingsFileReadsAsError()
        {
            string file = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N") + ".xml");
            LR5092XmlSerializer<LR5092SetXml> serializer = new LR5092XmlSerializer<LR5092SetXml>();
            LR5092SetXml read;
            // With no file present, the call returns LR5092_Error instead of throwing, and sets
            // the out value to null.
            Assert.Equal(LR5092Status.LR5092_Error, serializer.DeserializeSDCardSetData(file, out read));
            Assert.Null(read);
            // This XML is truncated and has a non-numeric ModuleNum, and it must also come back as
            // an error.
            File.WriteAllText(file, "<LR5092SetXml><ModuleNum>x</ModuleNum>");
            Assert.Equal(LR5092Status.LR5092_Error, serializer.DeserializeSDCardSetData(file, out read));
            File.Delete(file);
            // Writing to a path that does not exist yet succeeds, so the serializer creates the
            // file.
            Assert.Equal(LR5092Status.LR5092_OK, serializer.SerializerSDCardSetData(file + ".xml", Collector()));
            File.Delete(file + ".xml");
        }

        [Fact]
        public void ACollectorThatConnectsAgainKeepsItsOneRow()
        {
            LR5092EquipmentShow show = new LR5092EquipmentShow();
            // DtdgvMessage is static and shared by every instance, so it is emptied first to make
            // row indexes start at zero.
            LR5092EquipmentShow.DtdgvMessage.Clear();
            InfoLR5000Base info = new InfoLR5000Base();
            info.ModuleKind = 151;
            info.SerialNumber = 5092001;
            Assert.Equal(LR5092EquipmentShowStatus.LR5092_Add_OK, show.DtdgvMessageAdd(info, "Hall"));
            // The row is marked disconnected so the second add can be seen to reconnect it.
            LR5092EquipmentShow.DtdgvMessage.Rows[0]["Connect"] = false;
            // Adding the same module again updates the existing row rather than adding one, sets
            // Check and Connect back to true, and replaces the comment.
            show.DtdgvMessageAdd(info, "Hall 2");
            Assert.Equal(1, LR5092EquipmentShow.DtdgvMessage.Rows.Count);
            Assert.True((bool)LR5092EquipmentShow.DtdgvMessage.Rows[0]["Check"]);
            Assert.True((bool)LR5092EquipmentShow.DtdgvMessage.Rows[0]["Connect"]);
            Assert.Equal("Hall 2", LR5092EquipmentShow.DtdgvMessage.Rows[0]["ModuleComment"]);
        }
    
        [Fact]
        public void SettingsCopiedToTheCardAreNamedByModelAndReadBack()
        {
            string card = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N"));
            // These static lists carry over between calls and tests, so they are cleared to start
            // the file numbering and arrSET empty.
            LR5092SDCardSet.saveName.Clear();
            LR5092SDCardSet.saveNamePath.Clear();
            LR5092SDCardSet.arrSET.Clear();
            LR5092SDCardSet sdCard = new LR5092SDCardSet();
            sdCard.path(card + "()");
            LR5000Settings settings = new LR5000Settings();
            settings.Init(LR500ModelKind.LR5021);
            settings.IntervalSec = 600;
            byte[] buf = null;
            // CreatSETfile takes the settings list and a parallel ArrayList holding each one's
            // byte form, so the bytes are built first.
            Assert.Equal(ClassCommManager.CommStatus.OK, ClassLR5092.ConvLR5000Settings2Bytes(settings, ref buf));
            sdCard.CreatSETfile(new List<LR5000Settings> { settings }, new ArrayList { buf });
            // The asserts expect the files under card/LR5092_SET, named by model plus a
            // three-digit count.
            Assert.True(File.Exists(Path.Combine(Path.Combine(card, "LR5092_SET"), "LR5021_001.set")));
            // A second write for the same model gets the next number, 002, so the first file is
            // kept.
            sdCard.CreatSETfile(new List<LR5000Settings> { settings }, new ArrayList { buf });
            Assert.True(File.Exists(Path.Combine(Path.Combine(card, "LR5092_SET"), "LR5021_002.set")));

            LR5092SDCardSet.saveName.Clear();
            sdCard.path(card + "()");
            sdCard.ReadSETFile();
            LR5000Settings read = null;
            // arrSET[0] is expected to hold the bytes of the file read first, and decoding them
            // restores the model and the 600-second interval.
            Assert.Equal(ClassCommManager.CommStatus.OK, ClassLR5092.ConvBytes2LR5000Settings((byte[])LR5092SDCardSet.arrSET[0], ref read));
            Assert.Equal((int)LR500ModelKind.LR5021, read.ModuleKind);
            Assert.Equal(600, read.IntervalSec);
            // The recursive delete removes the SET folder and its files.
            Directory.Delete(card, true);
        }
    }
}
