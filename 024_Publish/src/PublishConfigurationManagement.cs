/*
 * Holds a publish configuration of type T, created with T's default constructor.
 */
#region

using myPDMStandard2013.Talsaro.ePDMCore.Library;

#endregion

namespace Publish
{
    public class PublishConfigurationManagement<T> : LoadSaveConverter<T> where T : PublishConfigData, new()
    {
        public PublishConfigurationManagement()
        {
            _cdConfiguration = new T();
        }

        #region Propiedades

        public PublishConfigData Configuration
        {
            get { return _cdConfiguration; }
            // The setter casts to T, so a configuration of another subtype throws
            // InvalidCastException.
            set { _cdConfiguration = (T)value; }
        }

        #endregion Propiedades
    }
}
