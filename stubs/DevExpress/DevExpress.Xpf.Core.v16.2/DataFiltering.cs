// Stand-in for DevExpress.Data.Filtering (DevExpress 16.2 criteria language): the criteria operator
// tree (binary, unary, group, in, between and function operators, values, properties, aggregates and
// joins), the visitors that walk it (Accept dispatches to the matching Visit overload), and
// EvalHelpers.EvaluateLocalDateTime, which computes the local dates the LocalDateTime* functions
// stand for (weeks start on the current culture's first day of the week).
using System;
using System.Collections.Generic;
using System.Globalization;
using System.Linq;

namespace DevExpress.Data.Filtering
{
    public interface ICriteriaVisitor<T>
    {
        T Visit(BetweenOperator theOperator);
        T Visit(BinaryOperator theOperator);
        T Visit(UnaryOperator theOperator);
        T Visit(InOperator theOperator);
        T Visit(GroupOperator theOperator);
        T Visit(OperandValue theOperand);
        T Visit(FunctionOperator theOperator);
    }

    public interface IClientCriteriaVisitor<T> : ICriteriaVisitor<T>
    {
        T Visit(OperandProperty theOperand);
        T Visit(AggregateOperand theOperand);
        T Visit(JoinOperand theOperand);
    }

    /// <summary>
    /// No Parse here, and ToString gives the type name rather than the criteria text that the
    /// library's CriteriaOperator produces.
    /// </summary>
    public abstract class CriteriaOperator
    {
        public static CriteriaOperator operator &(CriteriaOperator left, CriteriaOperator right) { return GroupOperator.Combine(GroupOperatorType.And, left, right); }
        public static CriteriaOperator operator |(CriteriaOperator left, CriteriaOperator right) { return GroupOperator.Combine(GroupOperatorType.Or, left, right); }
        public static CriteriaOperator operator !(CriteriaOperator operand) { return new UnaryOperator(UnaryOperatorType.Not, operand); }

        public abstract T Accept<T>(ICriteriaVisitor<T> visitor);

        /// <summary>Joins the non-null operands with And; one operand is returned as is, none gives null.</summary>
        public static CriteriaOperator And(params CriteriaOperator[] operands)
        {
            var list = operands.Where(o => !ReferenceEquals(o, null)).ToList();
            if (list.Count == 0) return null;
            if (list.Count == 1) return list[0];
            return new GroupOperator(GroupOperatorType.And, list);
        }
    }

    public class CriteriaOperatorCollection : List<CriteriaOperator>
    {
    }

    /// <summary>
    /// Only the comparisons here; the library's BinaryOperatorType also has arithmetic and bitwise
    /// operators.
    /// </summary>
    public enum BinaryOperatorType
    {
        Equal, NotEqual, Greater, Less, LessOrEqual, GreaterOrEqual
    }

    /// <summary>
    /// Only Not and IsNull here; the library's UnaryOperatorType also has BitwiseNot, Plus and
    /// Minus.
    /// </summary>
    public enum UnaryOperatorType
    { Not, IsNull }

    public enum GroupOperatorType
    {
        And, Or
    }

    /// <summary>
    /// No Exists member here, unlike the library's Aggregate.
    /// </summary>
    public enum Aggregate
    { Count, Max, Min, Avg, Sum, Single }

    /// <summary>
    /// A subset of the library's FunctionOperatorType: functions such as Iif, Len, Substring, Upper
    /// and Lower are absent.
    /// </summary>
    public enum FunctionOperatorType
    {
        Custom, IsNullOrEmpty, StartsWith, EndsWith, Contains,
        LocalDateTimeThisYear, LocalDateTimeThisMonth, LocalDateTimeLastWeek, LocalDateTimeThisWeek, LocalDateTimeYesterday,
        LocalDateTimeToday, LocalDateTimeTomorrow, LocalDateTimeDayAfterTomorrow, LocalDateTimeNextWeek,
        LocalDateTimeTwoWeeksAway, LocalDateTimeNextMonth, LocalDateTimeNextYear, LocalDateTimeTwoMonthsAway,
        LocalDateTimeTwoYearsAway, LocalDateTimeLastMonth, LocalDateTimeLastYear,
        IsOutlookIntervalBeyondThisYear, IsOutlookIntervalLaterThisYear, IsOutlookIntervalLaterThisMonth,
        IsOutlookIntervalNextWeek, IsOutlookIntervalLaterThisWeek, IsOutlookIntervalTomorrow, IsOutlookIntervalToday,
        IsOutlookIntervalYesterday, IsOutlookIntervalEarlierThisWeek, IsOutlookIntervalLastWeek,
        IsOutlookIntervalEarlierThisMonth, IsOutlookIntervalEarlierThisYear, IsOutlookIntervalPriorThisYear,
        IsThisWeek, IsThisMonth, IsThisYear, IsNextMonth, IsNextYear, IsLastMonth, IsLastYear, IsYearToDate
    }

    public class OperandValue : CriteriaOperator
    {
        public OperandValue() { }
        public OperandValue(object value) { Value = value; }
        public object Value { get; set; }
        public override T Accept<T>(ICriteriaVisitor<T> visitor) { return visitor.Visit(this); }
    }

    public class OperandProperty : CriteriaOperator
    {
        public OperandProperty() { }
        public OperandProperty(string propertyName) { PropertyName = propertyName; }
        public string PropertyName { get; set; }
        public override T Accept<T>(ICriteriaVisitor<T> visitor) { return ((IClientCriteriaVisitor<T>)visitor).Visit(this); }
    }

    /// <summary>
    /// Empty here; the library's AggregateOperand holds the collection property, condition,
    /// aggregated expression and aggregate type.
    /// </summary>
    public class AggregateOperand : CriteriaOperator
    {
        public override T Accept<T>(ICriteriaVisitor<T> visitor) { return ((IClientCriteriaVisitor<T>)visitor).Visit(this); }
    }

    /// <summary>
    /// Empty here; the library's JoinOperand holds the joined type name, condition, aggregated
    /// expression and aggregate type.
    /// </summary>
    public class JoinOperand : CriteriaOperator
    {
        public override T Accept<T>(ICriteriaVisitor<T> visitor) { return ((IClientCriteriaVisitor<T>)visitor).Visit(this); }
    }

    public class BinaryOperator : CriteriaOperator
    {
        public BinaryOperator() { }

        public BinaryOperator(CriteriaOperator leftOperand, CriteriaOperator rightOperand, BinaryOperatorType type)
        {
            LeftOperand = leftOperand;
            RightOperand = rightOperand;
            OperatorType = type;
        }

        /// <summary>propertyName compared with value.</summary>
        public BinaryOperator(string propertyName, object value, BinaryOperatorType type)
            : this(new OperandProperty(propertyName), new OperandValue(value), type)
        {
        }

        public CriteriaOperator LeftOperand { get; set; }
        public CriteriaOperator RightOperand { get; set; }
        public BinaryOperatorType OperatorType { get; set; }
        public override T Accept<T>(ICriteriaVisitor<T> visitor) { return visitor.Visit(this); }
    }

    public class UnaryOperator : CriteriaOperator
    {
        public UnaryOperator() { }

        public UnaryOperator(UnaryOperatorType operatorType, CriteriaOperator operand)
        {
            OperatorType = operatorType;
            Operand = operand;
        }

        public CriteriaOperator Operand { get; set; }
        public UnaryOperatorType OperatorType { get; set; }
        public override T Accept<T>(ICriteriaVisitor<T> visitor) { return visitor.Visit(this); }
    }

    public class BetweenOperator : CriteriaOperator
    {
        public BetweenOperator() { }

        public BetweenOperator(CriteriaOperator testExpression, CriteriaOperator beginExpression, CriteriaOperator endExpression)
        {
            TestExpression = testExpression;
            BeginExpression = beginExpression;
            EndExpression = endExpression;
        }

        public CriteriaOperator TestExpression { get; set; }
        public CriteriaOperator BeginExpression { get; set; }
        public CriteriaOperator EndExpression { get; set; }
        public override T Accept<T>(ICriteriaVisitor<T> visitor) { return visitor.Visit(this); }
    }

    public class GroupOperator : CriteriaOperator
    {
        /// <summary>Joins the operands that are not null with the operator; one operand is returned as is.</summary>
        public static CriteriaOperator Combine(GroupOperatorType operatorType, CriteriaOperator left, CriteriaOperator right)
        {
            if (ReferenceEquals(left, null)) return right;
            if (ReferenceEquals(right, null)) return left;
            return new GroupOperator(operatorType, left, right);
        }

        private readonly CriteriaOperatorCollection _operands = new CriteriaOperatorCollection();

        public GroupOperator() { }

        public GroupOperator(GroupOperatorType type, IEnumerable<CriteriaOperator> operands)
        {
            OperatorType = type;
            _operands.AddRange(operands);
        }

        public GroupOperator(GroupOperatorType type, params CriteriaOperator[] operands)
            : this(type, (IEnumerable<CriteriaOperator>)operands)
        {
        }

        public CriteriaOperatorCollection Operands { get { return _operands; } }
        public GroupOperatorType OperatorType { get; set; }
        public override T Accept<T>(ICriteriaVisitor<T> visitor) { return visitor.Visit(this); }
    }

    public class InOperator : CriteriaOperator
    {
        private readonly CriteriaOperatorCollection _operands = new CriteriaOperatorCollection();

        public InOperator() { }

        public InOperator(CriteriaOperator leftOperand, IEnumerable<CriteriaOperator> operands)
        {
            LeftOperand = leftOperand;
            _operands.AddRange(operands);
        }

        public InOperator(CriteriaOperator leftOperand, params CriteriaOperator[] operands)
            : this(leftOperand, (IEnumerable<CriteriaOperator>)operands)
        {
        }

        /// <summary>propertyName In (values), each value an OperandValue.</summary>
        public InOperator(string propertyName, System.Collections.IEnumerable values)
            : this(new OperandProperty(propertyName), values.Cast<object>().Select(v => (CriteriaOperator)new OperandValue(v)))
        {
        }

        public CriteriaOperator LeftOperand { get; set; }
        public CriteriaOperatorCollection Operands { get { return _operands; } }
        public override T Accept<T>(ICriteriaVisitor<T> visitor) { return visitor.Visit(this); }
    }

    public class FunctionOperator : CriteriaOperator
    {
        private readonly CriteriaOperatorCollection _operands = new CriteriaOperatorCollection();

        public FunctionOperator() { }

        public FunctionOperator(FunctionOperatorType type, IEnumerable<CriteriaOperator> operands)
        {
            OperatorType = type;
            _operands.AddRange(operands);
        }

        public FunctionOperator(FunctionOperatorType type, params CriteriaOperator[] operands)
            : this(type, (IEnumerable<CriteriaOperator>)operands)
        {
        }

        /// <summary>A custom function: its name is the first operand, as a value.</summary>
        public FunctionOperator(string customFunctionName, params CriteriaOperator[] operands)
        {
            OperatorType = FunctionOperatorType.Custom;
            _operands.Add(new OperandValue(customFunctionName));
            _operands.AddRange(operands);
        }

        public CriteriaOperatorCollection Operands { get { return _operands; } }
        public FunctionOperatorType OperatorType { get; set; }
        public override T Accept<T>(ICriteriaVisitor<T> visitor) { return visitor.Visit(this); }
    }
}

namespace DevExpress.Data.Filtering.Helpers
{
    using DevExpress.Data.Filtering;

    /// <summary>
    /// Only Like and NotLike here; the library's ClauseType also has clauses such as Contains,
    /// BeginsWith and Equals.
    /// </summary>
    public enum ClauseType
    {
        Like, NotLike
    }

    public static class EvalHelpers
    {
        /// <summary>The local date that a LocalDateTime* function stands for.</summary>
        public static DateTime EvaluateLocalDateTime(FunctionOperatorType type)
        {
            DateTime today = DateTime.Today;
            DayOfWeek first = CultureInfo.CurrentCulture.DateTimeFormat.FirstDayOfWeek;
            DateTime thisWeek = today.AddDays(-(((int)today.DayOfWeek - (int)first + 7) % 7));
            DateTime thisMonth = new DateTime(today.Year, today.Month, 1);
            DateTime thisYear = new DateTime(today.Year, 1, 1);
            switch (type)
            {
                case FunctionOperatorType.LocalDateTimeToday: return today;
                case FunctionOperatorType.LocalDateTimeYesterday: return today.AddDays(-1);
                case FunctionOperatorType.LocalDateTimeTomorrow: return today.AddDays(1);
                case FunctionOperatorType.LocalDateTimeDayAfterTomorrow: return today.AddDays(2);
                case FunctionOperatorType.LocalDateTimeThisWeek: return thisWeek;
                case FunctionOperatorType.LocalDateTimeLastWeek: return thisWeek.AddDays(-7);
                case FunctionOperatorType.LocalDateTimeNextWeek: return thisWeek.AddDays(7);
                case FunctionOperatorType.LocalDateTimeTwoWeeksAway: return thisWeek.AddDays(14);
                case FunctionOperatorType.LocalDateTimeThisMonth: return thisMonth;
                case FunctionOperatorType.LocalDateTimeLastMonth: return thisMonth.AddMonths(-1);
                case FunctionOperatorType.LocalDateTimeNextMonth: return thisMonth.AddMonths(1);
                case FunctionOperatorType.LocalDateTimeTwoMonthsAway: return thisMonth.AddMonths(2);
                case FunctionOperatorType.LocalDateTimeThisYear: return thisYear;
                case FunctionOperatorType.LocalDateTimeLastYear: return thisYear.AddYears(-1);
                case FunctionOperatorType.LocalDateTimeNextYear: return thisYear.AddYears(1);
                case FunctionOperatorType.LocalDateTimeTwoYearsAway: return thisYear.AddYears(2);
                default: throw new ArgumentException("Not a LocalDateTime function: " + type, "type");
            }
        }
    }
}
