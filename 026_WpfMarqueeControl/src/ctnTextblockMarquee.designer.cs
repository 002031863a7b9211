using System.Windows;
using System.Windows.Controls;
using System.Windows.Media.Animation;
using System.Timers;


namespace WpfMarqueeControl
{
    public partial class ctnTextblockMarquee : System.Windows.Controls.UserControl
    {
    }
}
