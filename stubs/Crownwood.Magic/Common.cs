// Stand-in for the outside Crownwood.Magic library: its visual style choice.
namespace Crownwood.Magic.Common
{
    public enum VisualStyle
    {
        IDE,
        Plain
    }
}
