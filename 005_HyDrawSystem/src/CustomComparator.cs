/*
 * Orders strings naturally. Each string is split into runs of digits and runs of other characters,
 * and the runs are compared in turn: digit runs by their integer value, other runs as text. As a
 * result, Routing1 sorts before Routing110.
 */
using System.Collections;
using System.Collections.Generic;

namespace HyDrawSystem;

public class CustomComparator : IComparer
{
    public int Compare(object x, object y)
    {
        string s1 = x?.ToString();
        // A null on either side counts as equal to anything.
        if (s1 == null) return 0;
        string s2 = y?.ToString();
        if (s2 == null) return 0;

        // An empty first string sorts after a non-empty second one.
        if (s1.Length == 0 && s2.Length != 0)
            return 1; // always Ascending order...
        if (s2.Length == 0 && s1.Length != 0)
            return -1;

        int l1 = s1.Length;
        int l2 = s2.Length;

        for (int i = 0, j = 0; i < l1 && j < l2;) //go upto end of smaller string strings.
        {
            char c1 = s1[i];
            char c2 = s2[j];

            char[] chArrAlpha1 = new char[l1 + 1], chArrAlpha2 = new char[l2 + 1];
            int k1 = 0, k2 = 0;

            // Collects a run of characters that share the digit or non-digit kind of its first
            // character, moving i past the run.
            do
            {
                chArrAlpha1[k1] = c1;
                k1++;
                i++;  //char[] "12 B C 14"...
                if (i >= l1) break;
                c1 = s1[i];
            } while (char.IsDigit(c1) == char.IsDigit(chArrAlpha1[0]));

            do
            {
                chArrAlpha2[k2] = c2;
                k2++;
                j++;  //char[] "B 12 14 C"...
                if (j >= l2) break;
                c2 = s2[j];
            } while (char.IsDigit(c2) == char.IsDigit(chArrAlpha2[0]));

            //Now we have break out string representation into smaller strings...
            //Accordingly compare by detecting weither it is numeric or alphabetic string...

            string str1 = new string(chArrAlpha1), str2 = new string(chArrAlpha2);

            int comparison;
            // Two digit runs compare as numbers, so 9 comes before 10. Any other pair of runs uses
            // string.CompareTo, which follows the current culture.
            if (char.IsDigit(chArrAlpha1[0]) && char.IsDigit(chArrAlpha2[0]))
            {
                var digits1 = new string(chArrAlpha1, 0, k1).TrimStart('0');
                var digits2 = new string(chArrAlpha2, 0, k2).TrimStart('0');
                comparison = digits1.Length != digits2.Length ? digits1.Length.CompareTo(digits2.Length) : string.CompareOrdinal(digits1, digits2);         //numerical comparison...
            }
            else
                comparison = str1.CompareTo(str2);    //alphabetical comparison

            if (comparison != 0)
                return comparison;    // do not traverse further, because strings differ by atleast one non-numeric character...
        } //end of for loop...
        // For example, abc against abc1 stops after the matching abc run and returns 3 minus 4, so
        // abc comes first.
        return l1 - l2;  // every character same, depends weither one string is longer than other.
        //specially for assigning importance to 123456W, 123456789W and Routing1, Routing110...
    }
}
