// Stand-in for WPF's System.Windows.Media.Brush: the type that 025's AndonMachine keeps for its WPF machine view, with
// the copy it takes when a refresh builds the machine again. Only the WPF views (which Mono cannot load) make one.
namespace System.Windows.Media
{
    public abstract class Brush
    {
        public Brush Clone() => (Brush)MemberwiseClone();
    }
}
