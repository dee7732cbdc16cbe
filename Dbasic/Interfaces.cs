/*
 * Declares small capability interfaces for an enabled flag, text, a bitmap, closing, and attaching
 * run-time events by name.
 */
using System;
namespace Dbasic
{
public interface IEnabled
{
    bool Enabled { get; set; }
}

public interface IText
{
    String Text { get; set; }
}

public interface IImage
{
    System.Drawing.Bitmap MyBitmap { get; set; }
}

public interface IStream
{
    void Close();
}

public interface IEnhancedControl
{
    String propName { get; }
    void AddRunTimeEvent(String eventName, String subName);
}
}
