using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Globalization;
using System.Linq;
using System.Runtime.CompilerServices;

namespace SmartCounterWeb
{
    /// <summary>
    /// A counter of the web service as the editor binds it. Every change of a stored field marks
    /// the counter modified, so that ProcessUpdates sends it back.
    /// </summary>
    public class SmartCounter : INotifyPropertyChanged
    {
        public event PropertyChangedEventHandler PropertyChanged;

        private string id = "", name = "", autoName = "", shareCode = "", value = "", startValue = "", stepValue = "1", endValue = "";
        private string customList = "", separatorList = ";", format = "0#";
        private SmartCounterType type = SmartCounterType.Number;
        private bool auto, counterShared, modify;
        private int level;

        public SmartCounter() { }

        public SmartCounter(string name) { this.name = name ?? ""; }

        public string Id { get => id; set => Set(ref id, value ?? ""); }
        public string Name { get => name; set { Set(ref name, value); OnPropertyChanged(nameof(NameWithCompagny)); } }
        public Company Compagny { get; set; } = new Company();
        public string NameWithCompagny => string.IsNullOrEmpty(Compagny?.Name) ? Name : $"{Name} ({Compagny.Name})";
        public SmartCounterType Type { get => type; set => Set(ref type, value); }
        public bool Auto { get => auto; set => Set(ref auto, value); }
        public string AutoName { get => autoName; set => Set(ref autoName, value); }
        public string ShareCode { get => shareCode; set => Set(ref shareCode, value, false); }
        public bool CounterShared { get => counterShared; set => Set(ref counterShared, value, false); }
        public int Level { get => level; set => Set(ref level, value); }
        public string Value { get => this.value; set => Set(ref this.value, value); }
        public string StartValue { get => startValue; set => Set(ref startValue, value); }
        public string StepValue { get => stepValue; set => Set(ref stepValue, value); }
        public string EndValue { get => endValue; set => Set(ref endValue, value); }
        public string CustomList { get => customList; set => Set(ref customList, value); }
        public string SeparatorList { get => separatorList; set => Set(ref separatorList, value); }
        public string Format { get => format; set => Set(ref format, value); }
        public List<SmartCounter> SubCounters { get; set; } = new List<SmartCounter>();
        public List<AutoCounters> AutoCounters { get; set; } = new List<AutoCounters>();

        [Newtonsoft.Json.JsonIgnore]
        public bool Modify { get => modify; set { modify = value; OnPropertyChanged(); } }

        /// <summary>The value the next call would give, worked out from the rules without asking the service.</summary>
        [Newtonsoft.Json.JsonIgnore]
        public string PreviewValue
        {
            get
            {
                try { return Type == SmartCounterType.ListOfCounter ? string.Concat(SubCounters.OrderBy(x => x.Level).Select(x => x.PreviewValue)) : NextOf(Value); }
                catch (Exception) { return ""; }
            }
        }

        private string NextOf(string current)
        {
            int step = int.TryParse(StepValue, out var s) ? s : 1;
            switch (Type)
            {
                case SmartCounterType.Number:
                    long next = string.IsNullOrEmpty(current) ? long.Parse(string.IsNullOrEmpty(StartValue) ? "0" : StartValue) : long.Parse(current) + step;
                    return next.ToString(string.IsNullOrEmpty(Format) ? "0" : Format, CultureInfo.InvariantCulture);
                case SmartCounterType.Char:
                    if (string.IsNullOrEmpty(current)) return StartValue;
                    for (int i = 0; i < step; i++) current = NextLetters(current);
                    return current;
                case SmartCounterType.List:
                    var items = (CustomList ?? "").Split(new[] { string.IsNullOrEmpty(SeparatorList) ? ";" : SeparatorList }, StringSplitOptions.RemoveEmptyEntries).ToList();
                    if (items.Count == 0) return "";
                    if (string.IsNullOrEmpty(current)) return string.IsNullOrEmpty(StartValue) ? items[0] : StartValue;
                    return items[(items.IndexOf(current) + step) % items.Count];
                default:
                    return current;
            }
        }

        private static string NextLetters(string letters)
        {
            var chars = letters.ToCharArray();
            for (int i = chars.Length - 1; i >= 0; i--)
            {
                if (chars[i] == 'Z' || chars[i] == 'z') { chars[i] = (char)(chars[i] - 25); continue; }
                chars[i]++;
                return new string(chars);
            }
            return (char.IsLower(letters.FirstOrDefault()) ? "a" : "A") + new string(chars);
        }

        private void Set<T>(ref T field, T value, bool modifies = true, [CallerMemberName] string propertyName = null)
        {
            if (EqualityComparer<T>.Default.Equals(field, value)) return;
            field = value;
            if (modifies) modify = true;
            OnPropertyChanged(propertyName);
            if (propertyName != nameof(PreviewValue)) OnPropertyChanged(nameof(PreviewValue));
        }

        protected void OnPropertyChanged([CallerMemberName] string propertyName = null) =>
            PropertyChanged?.Invoke(this, new PropertyChangedEventArgs(propertyName));
    }

    /// <summary>A company of the web service; Companies lists the Ids of the companies of its group.</summary>
    public class Company
    {
        public string Id { get; set; } = "";
        public string Name { get; set; } = "";
        public List<string> Companies { get; set; } = new List<string>();
    }

    /// <summary>One value of a per-name (automatic) counter.</summary>
    public class AutoCounters
    {
        public string Id { get; set; } = "";
        public string CounterId { get; set; } = "";
        public string Name { get; set; } = "";
        public string Value { get; set; } = "";
        public DateTime CreationDate { get; set; } = DateTime.Now;
    }

    /// <summary>The field the per-name values are sorted on.</summary>
    public enum Field
    {
        Name,
        CreationDate
    }
}
