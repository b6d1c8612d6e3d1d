/*
 * Exposes one synchronized application-settings instance, created once, through the static Default
 * property.
 */
namespace ProgressControls.My
{
	internal sealed partial class MySettings : global::System.Configuration.ApplicationSettingsBase
	{
		private static MySettings defaultInstance = (MySettings) Synchronized(new MySettings());

		public static MySettings Default {
			get { return defaultInstance; }
		}
	}
}
