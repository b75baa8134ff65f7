/*
 * Accumulates every value seen for one category and property pair and summarizes them. AddValue
 * records each attribute and counts repeats and disagreements per parent component. It also keeps
 * a comma-joined unit list, a merged inclusion status and the first non-numeric sample up to date
 * as values arrive. Summary figures are computed lazily: AddValue clears a flag, and each
 * statistics accessor calls ComputeStats, which rebuilds the figures only when that flag is clear.
 * Numeric statistics apply only when every value parsed as a number; otherwise Min and Max report
 * string lengths.
 */
using DalbeTra.Api;
using System;
using System.Collections.Generic;
using System.Linq;

namespace TallaNex
{
    public class AttributeStat
    {
        public AttributeStat(string category, string property)
        {
            Category = category;
            Property = property;
        }
        public string Category { get; }
        public string Property { get; }
        public List<object> Values { get; } = new List<object>();
        public List<double> NumericValues { get; } = new List<double>();
        private int _DuplicateAssignements = 0;
        public int DuplicateAssignments
        {
            get { return _DuplicateAssignements; }
        }
        private int _ConflictingAssignments = 0;
        public int ConflictingAssignments
        {
            get { return _ConflictingAssignments; }
        }
        /// <summary>
        /// String values already recorded per parent component, used to detect a second assignment
        /// to the same component and whether it disagrees with an earlier one.
        /// </summary>
        private Dictionary<Component, List<object>> _ComponentValues = new Dictionary<Component, List<object>>();

        private bool _ComputedStats = false;
        public void AddValue(Attribute a)
        {
            //The stat summary won't be OK anymore
            _ComputedStats = false;
            //Check for duplicates
            if (_ComponentValues.ContainsKey(a.Parent))
            {
                // Any repeat for a component counts as a duplicate, but only a string not yet seen
                // for that component also counts as a conflict: values 1, 1, 2 on one component
                // give 2 duplicates and 1 conflict.
                _DuplicateAssignements++;
                if (!_ComponentValues[a.Parent].Contains(a.ValueAsString))
                {
                    _ConflictingAssignments++;
                    _ComponentValues[a.Parent].Add(a.ValueAsString);
                }
            }
            else
            {
                _ComponentValues.Add(a.Parent, new List<object>() { a.ValueAsString });
            }
            Values.Add(a.ValueAsString);
            if (string.IsNullOrEmpty(_Unit))
            {
                _Unit = a.Unit;
            }
            else if (_Unit.Length + a.Unit.Length < MAX_UNIT_DB_LENGTH - 1 && !_Unit.Split(',').Contains(a.Unit))
            {
                // A unit is appended only when it is new and the joined list stays short: with
                // MAX_UNIT_DB_LENGTH at 25, existing plus new length must be under 24, so "m" then
                // "kg" gives "m,kg".
                _Unit += "," + a.Unit;
            }
            _InclusionStatus = _InclusionStatus.Merge(a.InclusionStatus);
            // Values always receives the string form, but NumericValues only receives values of
            // numeric type whose raw value also parses as a double, so the two counts differ
            // whenever any value fails this test.
            if (a.Type.IsNumericType() && double.TryParse(a.Value.ToString(), out var v))
            {
                NumericValues.Add(v);
            }
            else if (string.IsNullOrEmpty(_NonNumericSample))
            {
                //Set it only once, so when called later it won't return '' or NULL
                _NonNumericSample = a.ValueAsString;
            }
        }
            
        private string _Sample;
        private string _NonNumericSample;
        private string _Unit;
        private InclusionStatuses _InclusionStatus;
        /// <summary>
        /// Length limit on the joined unit string, checked in AddValue.
        /// </summary>
        private int MAX_UNIT_DB_LENGTH = 25;
        /// <summary>
        /// Needs at least one added value, since Values.Last() throws on an empty list; the results
        /// stay cached until the next AddValue clears the flag.
        /// </summary>
        public void ComputeStats()
        {
            if (_ComputedStats)
                return;

            _ValuesCount = Values.Count();
            _NumericValuesCount = NumericValues.Count();
            _Components = _ComponentValues.Count;
            _DistinctValuesCount = Values.Distinct().Count();
            _Sample = Values.Last().ToString();
            // Numeric statistics require every value to be numeric; a single non-numeric value
            // switches the whole set to the string-length branch.
            if (_NumericValuesCount > 0 && _NumericValuesCount == _ValuesCount)
            {
                _IsNumeric = true;
                // Sorts NumericValues in place, so the two ends give min and max and the median
                // can be read by position.
                NumericValues.Sort();
                _Min = NumericValues.First();
                _Max = NumericValues.Last();
                _Sum = NumericValues.Sum();
                _Average = _Sum / _ValuesCount;
                // Median by position: 4 values give index 1.5, reading elements 1 and 2 and
                // averaging them; 5 values give index 2, and 2.5 truncates back to 2, so the
                // middle element is averaged with itself.
                double index = (_ValuesCount - 1) / 2.0;
                _Median = (NumericValues[(int)index] + NumericValues[(int)(index + 0.5d)]) / 2;
                // Sample standard deviation dividing by n - 1; a single value has no spread and
                // gets 0.
                if (_ValuesCount > 1)
                    _Stdv = Math.Sqrt(NumericValues.Sum(v => ((v - _Average) * (v - _Average)) / (_ValuesCount - 1)));
                else
                    _Stdv = 0;
            }
            else
            {
                _IsNumeric = false;
                // For text, Min and Max hold the shortest and longest string lengths, with -1
                // standing for a null entry.
                _Min = Values.Min(v => (v == null) ? -1 : v.ToString().Length);
                _Max = Values.Max(v => (v == null) ? -1 : v.ToString().Length);
                _Sum = 0;
                _Average = 0;
                _Median = 0;
                _Stdv = 0;
            }

            _ComputedStats = true;
        }

        private bool _IsNumeric = false;
        private int _Components = 0;
        private int _ValuesCount = 0;
        private int _NumericValuesCount = 0;
        private int _DistinctValuesCount = 0;
        private double _Min = 0;
        private double _Max = 0;
        private double _Sum = 0;
        private double _Average = 0;
        private double _Median = 0;
        private double _Stdv = 0;


        /// <summary>
        /// Sample is the last value added; NonNumericSample, Unit and InclusionStatus are kept
        /// current by AddValue and so skip ComputeStats.
        /// </summary>
        public string Sample() { ComputeStats(); return _Sample; }
        public string NonNumericSample() { return _NonNumericSample; }
        public string Unit() { return _Unit; }
        public InclusionStatuses InclusionStatus() { return _InclusionStatus; }
        public bool IsNumeric() { ComputeStats(); return _IsNumeric; }
        public int Components() { ComputeStats(); return _Components; }
        public int ValuesCount() { ComputeStats(); return _ValuesCount; }
        public int NumericValuesCount() { ComputeStats(); return _NumericValuesCount; }
        public int DistinctValuesCount() { ComputeStats(); return _DistinctValuesCount; }
        public double Min() { ComputeStats(); return _Min; }
        public double Max() { ComputeStats(); return _Max; }
        public double Sum() { ComputeStats(); return _Sum; }
        public double Average() { ComputeStats(); return _Average; }
        public double Median() { ComputeStats(); return _Median; }
        public double Stdv() { ComputeStats(); return _Stdv; }

        /// <summary>
        /// Never triggers ComputeStats, so it shows figures only after some accessor has computed
        /// them.
        /// </summary>
        public override string ToString()
        {
            if (_ComputedStats)
                return $"{Category}.{Property}: counts:{_ValuesCount} ({_DistinctValuesCount}) | min:{_Min} | max:{_Max} | avg:{_Average}";
            return $"{Category}.{Property}: not computed";
        }


    }
}
