using System.Collections.Generic;
using System.ComponentModel;
using System.Linq;
using System.Threading.Tasks;

namespace SmartCounterWeb.ViewModel
{
    /// <summary>The counters the editor shows, and those it adds, saves and deletes through the controller.</summary>
    public class SmartCounterViewModel
    {
        public SmartCounterWebController Controller { get; private set; }
        public BindingList<SmartCounter> SmartCounters { get; } = new BindingList<SmartCounter>();
        public List<SmartCounter> SmartCountersToDelete { get; } = new List<SmartCounter>();

        public async Task LoadDatas(SmartCounterWebController controller)
        {
            Controller = controller;
            var counters = await controller.GetAllCounter();
            SmartCounters.RaiseListChangedEvents = false;
            SmartCounters.Clear();
            foreach (var counter in counters.OrderBy(x => x.Name)) SmartCounters.Add(counter);
            SmartCounters.RaiseListChangedEvents = true;
            SmartCounters.ResetBindings();
        }

        /// <summary>Creates the counter on the service and adds it to the list; a blank name adds nothing.</summary>
        public void AddCounter(string name)
        {
            if (string.IsNullOrWhiteSpace(name)) return;
            var counter = Controller.AddSmartCounterWeb(new SmartCounter(name) { Type = SmartCounterType.Number, StartValue = "1", StepValue = "1" }).GetAwaiter().GetResult();
            SmartCounters.Add(counter);
        }

        /// <summary>Saves the counter and its sub-counters on the service.</summary>
        public void UpdateCounter(SmartCounter counter)
        {
            var saved = Controller.UpdateSmartCounterWeb(counter).GetAwaiter().GetResult();
            counter.Id = saved.Id;
            counter.Modify = false;
        }

        public Task<AutoCounters> AddAutoCounter(SmartCounter counter, string name) => Controller.AddAutoCounter(counter, name);
    }
}
