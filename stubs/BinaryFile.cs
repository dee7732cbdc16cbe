// Stand-in for the BinaryFile library of the device: b4p.cs only declares a field of this type.
namespace BinaryFile
{
public class BinaryFile
{
}
}
