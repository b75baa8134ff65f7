/*
 * Extension helpers that truncate a DateTime to the second, match a string against a SQL LIKE
 * pattern, test a sequence for null or empty, and render an exception tree as indented lines.
 * SqlLike walks the string one character at a time while a pointer moves through the pattern.
 * Flags record the current wildcard or bracket list, and the position of the last '%' is kept so
 * that a failed step can retry with that '%' absorbing one more character.
 */
using System;
using System.Collections.Generic;
using System.Linq;

namespace TallaNex
{
    public static class Extensions
    {
        /// <summary>
        /// Subtracts the remainder of Ticks modulo one second, so 10:15:30.750 loses 7,500,000
        /// ticks and becomes 10:15:30. AddTicks keeps the Kind of the value.
        /// </summary>
        public static DateTime TruncatedDate(this DateTime date)
        {
            return date.AddTicks(-(date.Ticks % TimeSpan.TicksPerSecond));
        }

        /// <summary>
        /// Handles '%', '_', '[...]', '[^...]' and a single 'x-y' range, comparing letters after
        /// char.ToUpper, so "ABC".SqlLike("a%") is true. The whole string must be consumed, and the
        /// pattern must be used up apart from any trailing '%'s.
        /// </summary>
        public static bool SqlLike(this string str, string pattern)
        {
            bool result = true;
            bool isPercent = false;
            bool isUnderscore = false;
            bool isInclusionList = false;
            bool isExclusionList = false;
            bool doesExitLoop = false;
            // lastPercent is the pattern index of the latest '%' and lastStart is the string index
            // to resume from after a failure. A value of -1 means no '%' has been seen, so any
            // failure is final.
            int lastPercent = -1;
            int lastStart = -1;
            int patternPtr = 0;
            var charsList = new List<char>();
            char ptrn = '\0';
            for (int index = 0; index < str.Length; index++)
            {
                char ch = str[index];
                // True once the pattern is used up while characters remain. Those characters can
                // still be absorbed by an open '%' or cause a backtrack; otherwise they fail the
                // match.
                doesExitLoop = patternPtr >= pattern.Length;
                if (doesExitLoop == false)
                {
                    ptrn = pattern[patternPtr];

                    //set flags
                    if (!isPercent && ptrn == '%')
                    {
                        // A run of '%'s counts as one. ptrn becomes the next character, or '\0' at
                        // the end of the pattern; nothing equals '\0', so a trailing '%' swallows
                        // the rest of the string.
                        lastPercent = patternPtr;
                        lastStart = index;
                        isPercent = true;
                        while (patternPtr < pattern.Length && pattern[patternPtr] == '%')
                        {
                            patternPtr++;
                        }
                        ptrn = patternPtr < pattern.Length ? pattern[patternPtr] : '\0';
                        // A '%' followed by '_' or '[' leaves percent mode off so that token is
                        // handled at once. lastPercent still lets a failure there backtrack.
                        isPercent = ptrn != '_' && ptrn != '[';
                    }
                    if (ptrn == '_')
                    {
                        isUnderscore = true;
                        patternPtr++;
                    }
                    else if (ptrn == '[')
                    {
                        //move past the '['. If next char is '^' then this is a not inclusion list.
                        if (pattern[++patternPtr] == '^')
                        {
                            isExclusionList = true;
                            patternPtr++;
                        }
                        else
                            isInclusionList = true;
                        charsList.Clear();

                        // A lone range is filled in from its upper-cased ends. For "[a-c]", 'A',
                        // 'B' and 'C' are added and patternPtr stops on ']', so the loop below
                        // adds nothing. A reversed range such as "[c-a]" adds nothing.
                        if (pattern[patternPtr + 1] == '-' && pattern[patternPtr + 3] == ']')
                        {
                            var from = char.ToUpper(pattern[patternPtr]);
                            patternPtr += 2;
                            var to = char.ToUpper(pattern[patternPtr]);

                            if (from <= to)
                            {
                                for (char c = from; c <= to; c++)
                                {
                                    charsList.Add(c);
                                }
                            }
                            patternPtr++;
                        }

                        //loop until ']', adding as part of valid characters
                        while (patternPtr < pattern.Length && pattern[patternPtr] != ']')
                        {
                            charsList.Add(char.ToUpper(pattern[patternPtr]));
                            patternPtr++;
                        }
                        //move past the ending ']'
                        patternPtr++;
                    }

                }

                //process
                if (isPercent)
                {
                    // Characters are absorbed until one equals the character after the '%', which
                    // then counts as matched and becomes the retry point. For example, "xxab"
                    // against "%ab" absorbs "xx", matches 'a' at index 2, then matches 'b'.
                    if (char.ToUpper(ch) == char.ToUpper(ptrn))
                    {
                        isPercent = false;
                        lastStart = index;
                        patternPtr++;
                    }
                }
                else if (isUnderscore)
                {
                    isUnderscore = false; ;
                }
                else if (isInclusionList || isExclusionList)
                {
                    // The list was built upper-cased, so the character is upper-cased before the
                    // lookup. Both flags are then cleared so that each list consumes exactly one
                    // character.
                    bool inlist = charsList.Contains(char.ToUpper(ch));
                    if (((isExclusionList) && inlist) || (isInclusionList && !inlist))
                    {
                        if (lastPercent >= 0)
                        {
                            patternPtr = lastPercent;
                            index = lastStart;
                        }
                        else
                        {
                            result = false;
                            break;
                        }
                    }
                    isExclusionList = isInclusionList = false;
                }
                else
                {
                    // doesExitLoop stops a comparison with the stale ptrn once the pattern is
                    // exhausted.
                    if (!doesExitLoop && char.ToUpper(ch) == char.ToUpper(ptrn))
                    {
                        patternPtr++;
                    }
                    else
                    {
                        if (lastPercent >= 0)
                        {
                            patternPtr = lastPercent;
                            // The % takes one more character than in the failed try, and matching
                            // goes on from the next one.
                            index = lastStart;
                        }
                        else
                        {
                            result = false;
                            break;
                        }
                    }
                }

            }

            // Leftover pattern counts as a match only if it is all '%'. So "ab" passes "ab%%" but
            // fails "abc".
            doesExitLoop = patternPtr >= pattern.Length;
            if (result && !doesExitLoop)
            {
                bool onlyPercentageLeft = true;
                for (int index = patternPtr; index < pattern.Length; index++)
                {
                    if (pattern[index] != '%')
                    {
                        onlyPercentageLeft = false;
                        break;
                    }
                }
                if (onlyPercentageLeft)
                    doesExitLoop = true;
            }
            return result && doesExitLoop;
        }


        /// <summary>
        /// Count() may enumerate the whole sequence just to decide emptiness.
        /// </summary>
        public static bool IsNullOrEmpty<T>(this IEnumerable<T> enumerable) => enumerable == null || enumerable.Count() == 0;

        /// <summary>
        /// The type and message of the exception and of each inner exception (all those of an
        /// AggregateException), one per line, indented by depth.
        /// </summary>
        public static string ToDetailedString(this Exception e, int depth = 0)
        {
            // A non-aggregate exception contributes only its InnerException, with null filtered
            // out so a leaf adds no lines. Each level adds two spaces, giving for example "A:
            // x\r\n  B: y".
            var inner = e is AggregateException ae ? ae.InnerExceptions : (IEnumerable<Exception>)new[] { e.InnerException }.Where(x => x != null);
            return new string(' ', 2 * depth) + e.GetType().Name + ": " + e.Message + string.Concat(inner.Select(x => "\r\n" + x.ToDetailedString(depth + 1)));
        }
    }
}
