namespace Daltedor.WinShell
{
    /// <summary>
    /// One entry of a bound combo box: the text shown (DisplayMember "Text") and the value
    /// (ValueMember "Value").
    /// </summary>
    public class ComboBoxDataSource
    {
        public string Text { get; set; }
        public string Value { get; set; }
    }
}
