// Stand-in for the device calendar (Pocket Outlook) that the Email library reached on Windows Mobile:
// the appointments are kept in a plain text file in the program's folder, one item a line with its
// fields separated by tabs: Subject, Start, Duration, ReminderMinutesBeforeStart, Categories, ReminderSet.
using System;
using System.Collections.Generic;
using System.IO;

namespace Email
{
public class PimCollection
{
    private static readonly string[] fields = { "Subject", "Start", "Duration", "ReminderMinutesBeforeStart", "Categories", "ReminderSet" };
    private string path;

    /// <summary>
    /// Opens the store of that name, the file name.txt beside the program.
    /// </summary>
    public PimCollection(string name)
    {
        path = Path.Combine(Path.GetDirectoryName(typeof(PimCollection).Assembly.Location), name + ".txt");
    }

    private List<string> Items()
    {
        return File.Exists(path) ? new List<string>(File.ReadAllLines(path)) : new List<string>();
    }

    public void AddItem(string item)
    {
        File.AppendAllText(path, item + Environment.NewLine);
    }

    /// <summary>
    /// Gives the index of the first item whose field holds that text, or -1.
    /// </summary>
    public int FindItem(string field, string text)
    {
        int column = Array.IndexOf(fields, field);
        List<string> items = Items();
        for (int i = 0; i < items.Count; i++)
            if (items[i].Split('\t')[column] == text)
                return i;
        return -1;
    }

    public void RemoveItem(int index)
    {
        List<string> items = Items();
        items.RemoveAt(index);
        File.WriteAllLines(path, items.ToArray());
    }
}

public class Appointment
{
    public string Subject;
    public long Start;
    public int Duration;
    public int ReminderMinutesBeforeStart;
    public string Categories;
    public bool ReminderSet;

    public void CreateNew()
    {
        Subject = "";
        Start = 0;
        Duration = 0;
        ReminderMinutesBeforeStart = 0;
        Categories = "";
        ReminderSet = false;
    }

    /// <summary>
    /// The item as the store keeps it, its start written as yyyy-MM-dd HH:mm.
    /// </summary>
    public string Value
    {
        get
        {
            return string.Join("\t", new string[] { Subject, new DateTime(Start).ToString("yyyy-MM-dd HH:mm", System.Globalization.CultureInfo.InvariantCulture),
                Duration.ToString(), ReminderMinutesBeforeStart.ToString(), Categories, ReminderSet.ToString() });
        }
    }
}
}
