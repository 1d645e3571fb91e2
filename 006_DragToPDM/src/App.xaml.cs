/*
 * Registers the Syncfusion license when the WPF application object is constructed.
 */
using Syncfusion.Licensing;
using System.Windows;

namespace DragToPDM
{
	public partial class App : Application
	{
		public App()
		{
			SyncfusionLicenseProvider.RegisterLicense("<SYNCFUSION_LICENSE_KEY>");
		}
	}
}
