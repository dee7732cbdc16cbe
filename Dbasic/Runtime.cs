using System;
namespace Dbasic
{
public class Other
{
    public Other(b4p b)
    {
    }

    /// <summary>
    /// Gives the ticks of the date or time read from text in the given format with b4p.cul.
    /// </summary>
    public long DateTimeParse(string text, string format)
    {
        return DateTime.ParseExact(text, format, b4p.cul).Ticks;
    }

    /// <summary>
    /// Gives the Bitmap held in the program's manifest resource of that name.
    /// </summary>
    public System.Drawing.Bitmap GetBitmapFromResource(string name)
    {
        return new System.Drawing.Bitmap(System.Reflection.Assembly.GetExecutingAssembly().GetManifestResourceStream(name));
    }
}

public class CStreamReader : System.IO.StreamReader, IStream
{
    public CStreamReader(string path, System.Text.Encoding encoding) : base(path, encoding)
    {
    }
}

public class CStreamWriter : System.IO.StreamWriter, IStream
{
    public CStreamWriter(string path, bool append, System.Text.Encoding encoding) : base(path, append, encoding)
    {
    }
}

public class CCompareNumbers
{
}
}
