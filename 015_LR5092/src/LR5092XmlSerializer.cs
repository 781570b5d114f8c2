/*
 * Saves and loads one object of type T to a file, either as XML through XmlSerializer or in binary
 * form through BinaryFormatter, and reports the outcome as an LR5092Status instead of throwing.
 * Each public method opens its own FileStream, records the result in _SerStatus and returns it, so
 * the methods need no particular order. On a failed load, the out or ref argument is set to
 * default(T).
 */
using System.Xml.Serialization;
using System.IO;
using System.Xml;
using System.Runtime.Serialization;
using System.Runtime.Serialization.Formatters.Binary;

namespace LR5092
{
    public class LR5092XmlSerializer<T>
    {
        /// <summary>
        /// Result of the most recent call on this instance; every method overwrites it before
        /// returning.
        /// </summary>
        private LR5092Status _SerStatus;
        public LR5092XmlSerializer()
        {
            _SerStatus = LR5092Status.LR5092_OK;
        }
        /// <summary>
        /// xml序列化SD卡设置
        /// </summary>
        /// <param name="XmlFilePath">Xml文件路径</param>
        public LR5092Status SerializerSDCardSetData(string XmlFilePath, T t)
        {
            // A null object gives LR5092_Error before any file is created; for a value type T this
            // test is never true.
            if (t == null)
            {
                _SerStatus = LR5092Status.LR5092_Error;
                return _SerStatus;
            }
            FileStream fs = null;
            try
            {
                // Uses the runtime type of t, so a derived object is written with its own members,
                // while loading uses typeof(T).
                XmlSerializer xmlser = new XmlSerializer(t.GetType());
                // FileMode.Create replaces an existing file of the same name.
                fs = new FileStream(XmlFilePath, FileMode.Create, FileAccess.ReadWrite);
                xmlser.Serialize(fs, t);
                fs.Close();
                _SerStatus = LR5092Status.LR5092_OK;
            }
            catch
            {
                _SerStatus = LR5092Status.LR5092_Error;
            }
            return _SerStatus;
        }
        /// <summary>
        ///反序列化SD卡设置
        /// </summary>
        /// <param name="XmlFilePath">Xml文件路径</param>
        /// <returns>反序列化是否启动</returns>
        public LR5092Status DeserializeSDCardSetData(string XmlFilePath, out T t)
        {
            FileStream fs = null;
            try
            {
                XmlSerializer xmlser = new XmlSerializer(typeof(T));
                fs = new FileStream(XmlFilePath, FileMode.Open, FileAccess.Read);
                // With DTDs prohibited, a document that contains one throws XmlException, which
                // the catch turns into LR5092_Error; a null XmlResolver keeps the reader from
                // fetching external resources.
                XmlReaderSettings readerSettings = new XmlReaderSettings();
                readerSettings.DtdProcessing = DtdProcessing.Prohibit;
                readerSettings.XmlResolver = null;
                XmlReader reader = XmlReader.Create(fs, readerSettings);
                t = (T)xmlser.Deserialize(reader);
                reader.Close();
                fs.Close();
                _SerStatus = LR5092Status.LR5092_OK;
            }
            catch
            {
                _SerStatus = LR5092Status.LR5092_Error;
                t = default(T);
            }
            return _SerStatus;
        }
        /// <summary>
        /// Works like DeserializeSDCardSetData but through ref: the caller's object is replaced by
        /// a new one rather than filled in, and it becomes default(T) on failure.
        /// </summary>
        public LR5092Status DeserializeLR5092SetData(string XmlFilePath, ref T t)
        {
            FileStream fs = null;

            try
            {
                XmlSerializer xmlser = new XmlSerializer(typeof(T));
                fs = new FileStream(XmlFilePath, FileMode.Open, FileAccess.Read);
                XmlReaderSettings readerSettings = new XmlReaderSettings();
                readerSettings.DtdProcessing = DtdProcessing.Prohibit;
                readerSettings.XmlResolver = null;
                XmlReader reader = XmlReader.Create(fs, readerSettings);
                t = (T)xmlser.Deserialize(reader);
                reader.Close();
                fs.Close();
                _SerStatus = LR5092Status.LR5092_OK;
            }
            catch
            {
                _SerStatus = LR5092Status.LR5092_Error;
                t = default(T);
            }
            return _SerStatus;
        }
        /// <summary>
        /// 序列化高级设置的信息
        /// </summary>
        public LR5092Status FormatterSDCardSetData(string ConfFilePath, T t)
        {
            if (t == null)
            {
                _SerStatus = LR5092Status.LR5092_Error;
                return _SerStatus;
            }

            FileStream fs = null;
            try
            {
                // BinaryFormatter needs T and its members marked [Serializable]; otherwise
                // Serialize throws SerializationException, and the call returns LR5092_Error.
                IFormatter formater = new BinaryFormatter();
                fs = new FileStream(ConfFilePath, FileMode.Create, FileAccess.ReadWrite);
                formater.Serialize(fs, t);
                fs.Close();
                _SerStatus = LR5092Status.LR5092_OK;
            }
            catch
            {
                _SerStatus = LR5092Status.LR5092_Error;
            }
            return _SerStatus;
        }
        /// <summary>
        ///反序列化高级设置的信息
        /// </summary>
        /// <param name="ConfFilePath">文件路径</param>
        /// <returns>反序列化是否启动</returns>
        public LR5092Status DesFormatterSDCardSetData(string ConfFilePath, out T t)
        {
            FileStream fs = null;
            try
            {
                IFormatter formater = new BinaryFormatter();
                fs = new FileStream(ConfFilePath, FileMode.Open, FileAccess.Read);
                // The cast throws InvalidCastException when the file holds another type, which
                // also ends in LR5092_Error.
                t = (T)formater.Deserialize(fs);
                fs.Close();
                _SerStatus = LR5092Status.LR5092_OK;
            }
            catch
            {
                _SerStatus = LR5092Status.LR5092_Error;
                t = default(T);
            }
            finally
            {
                // The finally closes the stream on every path; closing an already closed
                // FileStream has no effect.
                if (fs != null)
                {
                    fs.Close();
                }
            }
            return _SerStatus;
        }
    }
}
