/*
 * Holds an option object of type T, created at construction, and exposes it through the
 * OutsourcingOptionData base type.
 */
using myPDMStandard2013.Talsaro.ePDMCore.Library;

namespace PDMOutsourcing
{
    public class Tools_SaveLoadOptions<T> : LoadSaveConverter<T> where T : OutsourcingOptionData, new()
    {
        public Tools_SaveLoadOptions()
        {
            _cdConfiguration = new T();
        }
        public OutsourcingOptionData Configuration
        {
            get => _cdConfiguration;
            // The cast throws InvalidCastException when value is not a T, while null is stored as
            // is.
            set => _cdConfiguration = (T)value;
        }
    }
}
