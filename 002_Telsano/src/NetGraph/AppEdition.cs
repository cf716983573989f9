/*
 * Defines the edition display names as string constants; AppValue uses one of them as its default.
 */
namespace NetGraph
{
	public struct AppEdition
	{
		public const string LightEdition = "Light Edition";
		public const string StandardEdition = "Standard Edition";
		public const string ProfessionalEdition = "Professional Edition";
	}
}
