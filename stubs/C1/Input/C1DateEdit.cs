// Stand-in for ComponentOne's C1DateEdit (C1.Win.C1Input): a date field on the WinForms DateTimePicker;
// the format and calendar settings are accepted and kept.
using System;
using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;

namespace C1.Win.C1Input
{
    public enum VisualStyle { Office2007Blue }
    [Flags] public enum FormatInfoInheritFlags { None = 0 }
    public enum FormatTypeEnum { DefaultFormat }
    [Flags] public enum DropDownControlButtonFlags { None = 0, DropDown = 1 }

    public class FormatInfo
    {
        public string CustomFormat { get; set; }
        public FormatInfoInheritFlags Inherit { get; set; }
        public bool EmptyAsNull { get; set; }
        public FormatTypeEnum FormatType { get; set; }
    }

    public class DateEditCalendar
    {
        public Font DayNamesFont { get; set; }
        public Font Font { get; set; }
        public Font TitleFont { get; set; }
        public bool ShowClearButton { get; set; }
        public bool ShowToday { get; set; }
        public bool ShowTodayButton { get; set; }
        public bool ShowWeekNumbers { get; set; }
        public string TodayText { get; set; }
        public VisualStyle VisualStyle { get; set; }
        public VisualStyle VisualStyleBaseStyle { get; set; }
    }

    public class C1DateEdit : DateTimePicker, ISupportInitialize
    {
        public C1DateEdit() { Format = DateTimePickerFormat.Short; }

        public bool AllowSpinLoop { get; set; }
        public BorderStyle BorderStyle { get; set; }
        /// <summary>
        /// DisplayFormat, EditFormat, EmptyAsNull and the Calendar settings are only stored here:
        /// the picker always shows its short date and cannot be empty, whereas C1DateEdit formats
        /// its text by them and can hold null.
        /// </summary>
        public bool EmptyAsNull { get; set; }
        public FormatTypeEnum FormatType { get; set; }
        public Padding ImagePadding { get; set; }
        public DropDownControlButtonFlags VisibleButtons { get; set; }
        public VisualStyle VisualStyle { get; set; }
        public VisualStyle VisualStyleBaseStyle { get; set; }
        public DateEditCalendar Calendar { get; } = new DateEditCalendar();
        public FormatInfo DisplayFormat { get; } = new FormatInfo();
        public FormatInfo EditFormat { get; } = new FormatInfo();

        public void BeginInit() { }
        public void EndInit() { }
    }
}
