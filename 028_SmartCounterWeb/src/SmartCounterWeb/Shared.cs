using System;
using System.IO;
using System.Linq;
using System.Windows.Forms;
using BelsaZo.Legacy;

namespace SmartCounterWeb
{
    /// <summary>Helpers shared by the web counter forms: product name and version, errors, bindings.</summary>
    public static class Shared
    {
        public const string AppName = "SmartCounter";
        public const string Version = "2025";

        /// <summary>The text shown for an error answer of the service.</summary>
        public static string HandleApiException(ApiException ex)
        {
            var text = ClLightLibrary.GetInstance().Traduction("SmartCounterWeb.ApiError" + ex.StatusCode);
            if (string.IsNullOrEmpty(text)) text = ex.Message;
            return string.IsNullOrWhiteSpace(ex.Response) ? text : text + Environment.NewLine + ex.Response;
        }

        /// <summary>Checks the radio button while the property holds the value, and sets the value when it is checked.</summary>
        public static void AddRadioCheckedBinding<T>(ref RadioButton radio, BindingSource source, string property, T value) =>
            AddRadioCheckedBindingsMulti(ref radio, source, property, new[] { value });

        /// <summary>As AddRadioCheckedBinding, for a button that stands for several values; checking it sets the first.</summary>
        public static void AddRadioCheckedBindingsMulti<T>(ref RadioButton radio, BindingSource source, string property, T[] values)
        {
            var binding = new Binding("Checked", source, property, true, DataSourceUpdateMode.OnPropertyChanged);
            binding.Format += (s, e) => e.Value = e.Value is T v && values.Contains(v);
            binding.Parse += (s, e) => e.Value = (bool)e.Value ? values[0] : ((Binding)s).DataSource is BindingSource b && b.Current != null
                ? b.Current.GetType().GetProperty(property).GetValue(b.Current) : default(T);
            radio.DataBindings.Add(binding);
        }

        /// <summary>Enables the control while the property holds the value.</summary>
        public static void AddControlBindingEnabled<T>(Control control, BindingSource source, string property, T value)
        {
            if (control.DataBindings["Enabled"] != null) control.DataBindings.Remove(control.DataBindings["Enabled"]);
            var binding = new Binding("Enabled", source, property, true, DataSourceUpdateMode.Never);
            binding.Format += (s, e) => e.Value = e.Value is T v && v.Equals(value);
            control.DataBindings.Add(binding);
        }

        /// <summary>Asks for a text file and returns its content, "" when none is chosen.</summary>
        public static string ReadTextFile()
        {
            using (var dialog = new OpenFileDialog { Filter = "Text|*.txt;*.csv|*.*|*.*" })
            {
                return dialog.ShowDialog() == DialogResult.OK ? File.ReadAllText(dialog.FileName) : "";
            }
        }
    }
}
