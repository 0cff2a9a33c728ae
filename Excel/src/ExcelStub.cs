/*
 * Declares an empty public class in the Excel namespace.
 */
using System.Windows;

namespace Excel
{
    public class ExcelStub
    {
    }
}
