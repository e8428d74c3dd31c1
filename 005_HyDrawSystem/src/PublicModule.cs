/*
 * Orders part labels by splitting each one into a text part and a number part and comparing the
 * pieces, so "V9" comes before "V10". IsGreaterInPosition and IsGreaterInPosition_N both run
 * SplitToTextAndNumberPart on each argument and then branch on which parts are numeric. IsNumeric
 * is the only numeric test used. The module also holds the host window object and the Win32
 * SetParent import used by PropertyEditor.Edit.
 */
using System;
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;
using System.Windows.Forms;
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;

namespace HyDrawSystem;

internal static class PublicModule {
    /// <summary>
    /// Win32 SetParent makes hWndChild a child window of hWndNewParent, with both handles passed as
    /// 32-bit ints.
    /// </summary>
    [DllImport("user32", EntryPoint = "SetParent")]
    public static extern int SetParent(int hWndChild, int hWndNewParent);

    /// <summary>
    /// Read late-bound by PropertyEditor.Edit through its WindowHandle32 member, and while this is
    /// null Edit shows nothing.
    /// </summary>
    public static object ParentWindow;

    public static object oApp;

    public static string[] TempUnits = new string[9] { "°c", "॰c", "°f", "॰f", "॰r", "°r", "k", "℃", "℉" };

    /// <summary>
    /// Returns true only when the first label sorts strictly after the second, so equal labels give
    /// false. When both labels start with a number, the leading numbers are compared as doubles and
    /// ties fall to a binary compare of the uppercased remainders. When both start with text, the
    /// uppercased text parts are compared first, then the trailing numbers by absolute value, and
    /// otherwise the uppercased remainders. Mixed cases compare the whole uppercased strings. For
    /// example, "V10" against "V9" gives 10 &gt; 9 and so true, although plain string order puts
    /// "V10" first.
    /// </summary>
    public static bool IsGreaterInPosition(string StringToComapre, string StringComapreWith)
    {
        string FirstPart1 = string.Empty;
        string SecondPart1 = string.Empty;
        string FirstPart2 = string.Empty;
        string SecondPart2 = string.Empty;
        SplitToTextAndNumberPart(StringToComapre, ref FirstPart1, ref SecondPart1);
        SplitToTextAndNumberPart(StringComapreWith, ref FirstPart2, ref SecondPart2);
        if (IsNumeric(FirstPart1) & IsNumeric(FirstPart2))
        {
            if (Conversions.ToDouble(FirstPart1) > Conversions.ToDouble(FirstPart2))
            {
                return true;
            }
            if (Conversions.ToDouble(FirstPart1) < Conversions.ToDouble(FirstPart2))
            {
                return false;
            }
            if (Conversions.ToDouble(FirstPart1) == Conversions.ToDouble(FirstPart2))
            {
                if (Operators.CompareString(Strings.UCase(SecondPart1), Strings.UCase(SecondPart2), TextCompare: false) > 0)
                {
                    return true;
                }
                return false;
            }
        }
        else if (!IsNumeric(FirstPart1) & !IsNumeric(FirstPart2))
        {
            if (Operators.CompareString(Strings.UCase(FirstPart1), Strings.UCase(FirstPart2), TextCompare: false) > 0)
            {
                return true;
            }
            if (Operators.CompareString(Strings.UCase(FirstPart1), Strings.UCase(FirstPart2), TextCompare: false) < 0)
            {
                return false;
            }
            if ((Strings.UCase(FirstPart1) ?? "") == (Strings.UCase(FirstPart2) ?? ""))
            {
                if (IsNumeric(SecondPart1) & IsNumeric(SecondPart2))
                {
                    // The number part can carry a sign taken from the label: "P-5" yields "-5", so
                    // "P-5" and "P5" tie here and neither is greater.
                    if (Math.Abs(Conversions.ToDouble(SecondPart1)) > Math.Abs(Conversions.ToDouble(SecondPart2)))
                    {
                        return true;
                    }
                    return false;
                }
                if (Operators.CompareString(Strings.UCase(SecondPart1), Strings.UCase(SecondPart2), TextCompare: false) > 0)
                {
                    return true;
                }
                return false;
            }
        }
        else
        {
            if (Operators.CompareString(Strings.UCase(StringToComapre), Strings.UCase(StringComapreWith), TextCompare: false) > 0)
            {
                return true;
            }
            return false;
        }
        return false;
    }

    /// <summary>
    /// The result depends only on how CustomComparator orders the pair. It is false when
    /// StringToComapre comes first after sorting and true otherwise. Identical strings give false,
    /// because words[0] then equals StringToComapre either way.
    /// </summary>
    public static bool IsGreaterInPosition_Component(string StringToComapre, string StringComapreWith)
    {
        bool IsGreaterInPosition = false;
        string[] words = new string[2] { StringToComapre, StringComapreWith };
        Array.Sort(words, new CustomComparator());
        if ((words[0] ?? "") == (StringToComapre ?? ""))
        {
            IsGreaterInPosition = false;
        }
        else
        {
            IsGreaterInPosition = true;
        }
        return IsGreaterInPosition;
    }

    /// <summary>
    /// Works like IsGreaterInPosition, but first drops a leading dot from each number part. When
    /// the leading numbers tie, it compares numeric remainders by magnitude before falling back to
    /// text.
    /// </summary>
    public static bool IsGreaterInPosition_N(string StringToComapre, string StringComapreWith)
    {
        string FirstPart1 = string.Empty;
        string SecondPart1 = string.Empty;
        string FirstPart2 = string.Empty;
        string SecondPart2 = string.Empty;
        SplitToTextAndNumberPart(StringToComapre, ref FirstPart1, ref SecondPart1);
        SplitToTextAndNumberPart(StringComapreWith, ref FirstPart2, ref SecondPart2);
        // For example, "A.5" splits to "A" and ".5", which becomes "5", and "A.10" gives "10", so
        // "A.10" is greater. Read as decimals, .10 and .5 would order the other way.
        if (!string.IsNullOrEmpty(SecondPart1) && SecondPart1.Trim()[0] == '.')
        {
            SecondPart1 = SecondPart1.Substring(1);
        }

        if (!string.IsNullOrEmpty(SecondPart2) && SecondPart2.Trim()[0] == '.')
        {
            SecondPart2 = SecondPart2.Substring(1);
        }

        if (IsNumeric(FirstPart1) & IsNumeric(FirstPart2))
        {
            if (Conversions.ToDouble(FirstPart1) > Conversions.ToDouble(FirstPart2))
            {
                return true;
            }
            if (Conversions.ToDouble(FirstPart1) < Conversions.ToDouble(FirstPart2))
            {
                return false;
            }
            if (Conversions.ToDouble(FirstPart1) == Conversions.ToDouble(FirstPart2))
            {
                if (IsNumeric(SecondPart1) & IsNumeric(SecondPart2))
                {
                    if (Math.Abs(Conversions.ToDouble(SecondPart1)) > Math.Abs(Conversions.ToDouble(SecondPart2)))
                    {
                        return true;
                    }
                    return false;
                }
                if (Operators.CompareString(Strings.UCase(SecondPart1), Strings.UCase(SecondPart2), TextCompare: false) > 0)
                {
                    return true;
                }
                return false;
            }
        }
        else if (!IsNumeric(FirstPart1) & !IsNumeric(FirstPart2))
        {
            if (Operators.CompareString(Strings.UCase(FirstPart1), Strings.UCase(FirstPart2), TextCompare: false) > 0)
            {
                return true;
            }
            if (Operators.CompareString(Strings.UCase(FirstPart1), Strings.UCase(FirstPart2), TextCompare: false) < 0)
            {
                return false;
            }
            if ((Strings.UCase(FirstPart1) ?? "") == (Strings.UCase(FirstPart2) ?? ""))
            {
                if (IsNumeric(SecondPart1) & IsNumeric(SecondPart2))
                {
                    if (Math.Abs(Conversions.ToDouble(SecondPart1)) > Math.Abs(Conversions.ToDouble(SecondPart2)))
                    {
                        return true;
                    }
                    if (Math.Abs(Conversions.ToDouble(SecondPart1)) < Math.Abs(Conversions.ToDouble(SecondPart2)))
                    {
                        return false;
                    }
                    // The magnitudes are equal here, so the tie is broken on the third character
                    // of each original label. Two digits compare by value, and anything else
                    // compares the uppercased characters by code. A label without a third
                    // character ties, and a tie is not greater.
                    char[] charsToCompare = StringToComapre.ToCharArray();
                    char[] charsCompareWith = StringComapreWith.ToCharArray();
                    if (charsToCompare.Length < 3 || charsCompareWith.Length < 3)
                    {
                        return false;
                    }
                    if (IsNumeric(Conversions.ToString(charsToCompare[2])) & IsNumeric(Conversions.ToString(charsCompareWith[2])))
                    {
                        if (Math.Abs(Conversions.ToDouble(charsToCompare[2].ToString())) > Math.Abs(Conversions.ToDouble(charsCompareWith[2].ToString())))
                        {
                            return true;
                        }
                        return false;
                    }
                    if (Strings.UCase(charsToCompare[2]) > Strings.UCase(charsCompareWith[2]))
                    {
                        return true;
                    }
                    return false;
                }
                if (Operators.CompareString(Strings.UCase(SecondPart1), Strings.UCase(SecondPart2), TextCompare: false) > 0)
                {
                    return true;
                }
                return false;
            }
        }
        else
        {
            if (Operators.CompareString(Strings.UCase(StringToComapre), Strings.UCase(StringComapreWith), TextCompare: false) > 0)
            {
                return true;
            }
            return false;
        }
        return false;
    }

    /// <summary>
    /// Gives the same kind of split as SplitToTextAndNumberPart, built on the 1-based VB Left and
    /// Right helpers. In the leading-digit case it keeps the last prefix length that parses. The
    /// trailing-digit loop has no break, so it keeps the last match, which is the shortest numeric
    /// suffix. A label with digits at neither end gives its first character as FirstPart and only
    /// its second character as SecondPart, so "ABC" gives "A" and "B". Empty input leaves both
    /// parts empty.
    /// </summary>
    public static void SplitToTextAndNumberPart_New(string TextToSplit, ref string FirstPart, ref string SecondPart)
    {
        FirstPart = "";
        SecondPart = "";
        TextToSplit = Strings.Trim(TextToSplit);
        int LengthOftext = Strings.Len(TextToSplit);
        if (IsNumeric(TextToSplit))
        {
            FirstPart = TextToSplit;
            return;
        }
        if (IsNumeric(Strings.Left(TextToSplit, 1)))
        {
            for (int prefixLength = 1; prefixLength <= LengthOftext; prefixLength++)
            {
                if (IsNumeric(Strings.Left(TextToSplit, prefixLength)))
                {
                    FirstPart = Strings.Left(TextToSplit, prefixLength);
                    SecondPart = Strings.Right(TextToSplit, LengthOftext - prefixLength);
                }
            }
            return;
        }
        if (IsNumeric(Strings.Right(TextToSplit, 1)))
        {
            for (int suffixLength = 1; suffixLength <= LengthOftext; suffixLength++)
            {
                if (IsNumeric(Strings.Right(TextToSplit, suffixLength)))
                {
                    SecondPart = Strings.Right(TextToSplit, suffixLength);
                    FirstPart = Strings.Left(TextToSplit, LengthOftext - suffixLength);
                }
            }
            return;
        }
        char[] characters = TextToSplit.ToCharArray();
        FirstPart = Strings.Left(TextToSplit, 1);
        if (LengthOftext > 1)
        {
            SecondPart = Conversions.ToString(characters[1]);
        }
    }

    /// <summary>
    /// Splits a trimmed label into a text part and a number part. Text that is wholly numeric, and
    /// text with digits at neither end, both go entirely to FirstPart. Empty or blank text leaves
    /// both parts empty. TextToSplit must not be null, because Trim is called on it directly.
    /// </summary>
    public static void SplitToTextAndNumberPart(string TextToSplit, ref string FirstPart, ref string SecondPart)
    {
        FirstPart = string.Empty;
        SecondPart = string.Empty;
        TextToSplit = TextToSplit.Trim();
        if (string.IsNullOrEmpty(TextToSplit))
        {
            return;
        }
        long LengthOftext = TextToSplit.Length;
        if (IsNumeric(TextToSplit))
        {
            FirstPart = TextToSplit;
            return;
        }
        // For a label that starts with a digit, the loop tries every prefix shorter than the whole
        // text and keeps the last one that parses. Index 0 is the empty prefix, which never
        // parses. So "12AB" gives "12" and "AB". Because the loop does not stop at the first
        // failure, "1e5x" gives "1e5" and "x", since double parsing accepts exponents.
        if (IsNumeric(TextToSplit.Substring(0, 1)))
        {
            long loopTo = LengthOftext - 1;
            for (long prefixLength = 0L; prefixLength <= loopTo; prefixLength++)
            {
                if (IsNumeric(TextToSplit.Substring(0, (int)prefixLength)))
                {
                    FirstPart = TextToSplit.Substring(0, (int)prefixLength);
                    SecondPart = TextToSplit.Substring((int)prefixLength, TextToSplit.Length - (int)prefixLength);
                }
            }
            return;
        }
        // For a label that ends with a digit, suffixes are tried from longest to shortest and the
        // first that parses wins. So "AB12" gives "AB" and "12", and "P-5" gives "P" and "-5",
        // because a leading sign parses.
        if (IsNumeric(TextToSplit.Substring(TextToSplit.Length - 1, 1)))
        {
            long loopTo2 = LengthOftext - 1;
            for (long suffixStart = 0L; suffixStart <= loopTo2; suffixStart++)
            {
                if (IsNumeric(TextToSplit.Substring((int)suffixStart, TextToSplit.Length - (int)suffixStart)))
                {
                    SecondPart = TextToSplit.Substring((int)suffixStart, TextToSplit.Length - (int)suffixStart);
                    FirstPart = TextToSplit.Substring(0, (int)suffixStart);
                    break;
                }
            }
            return;
        }
        FirstPart = TextToSplit;
    }

    /// <summary>
    /// Numeric means parseable as an int or a double under the current culture, so signs, decimal
    /// separators and exponents all count. Null and empty text give false.
    /// </summary>
    public static bool IsNumeric(string val)
    {
        try
        {
            var d = 1;

            if (int.TryParse(val, out d))
                return true;

            double d2;
            if (double.TryParse(val, out d2))
                return true;

            return false;
        }
        catch (Exception e)
        {
            return false;
        }
    }
}
