/*
 * Holds process-wide static settings that any code can change: the edition name and a data version
 * string.
 */
namespace NetGraph
{
	public class AppValue
	{
		public AppValue()
		{
		}
		public static string EditionName = AppEdition.ProfessionalEdition;

		public static string DataVersion = "1.40";

	}
}
