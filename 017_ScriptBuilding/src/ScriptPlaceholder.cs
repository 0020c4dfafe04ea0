/*
 * Declares an empty class that has only a parameterless constructor.
 */
namespace ScriptBuilding
{
    public class ScriptPlaceholder
    {
        public ScriptPlaceholder()
        {

        }
    }
}
