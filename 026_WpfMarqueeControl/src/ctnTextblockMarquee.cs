using System;
using System.Linq;
using System.Windows.Controls;
using System.Windows.Media;
using System.Windows.Media.Animation;
using System.Windows.Threading;
using System.Windows.Input;
using System.ComponentModel;

namespace WpfMarqueeControl
{
    [Microsoft.VisualBasic.CompilerServices.DesignerGenerated()]
    public partial class ctnTextblockMarquee : System.Windows.Controls.UserControl
    {

        #region Custom Event declaration
        /// <summary>
        /// The argument is true when the value went up and false when it went down.
        /// </summary>
        public event SetNameBackGroundOnValuesChangedEventHandler SetNameBackGroundOnValuesChanged;
        public delegate void SetNameBackGroundOnValuesChangedEventHandler(bool pblnIsUp);
        public event Application_DoEventHandler Application_Do;
        public delegate void Application_DoEventHandler();
        public event ExportMouseDobleClickEventHandler ExportMouseDobleClick;
        public delegate void ExportMouseDobleClickEventHandler(Object sender, System.Windows.Input.MouseButtonEventArgs e);
        public event ExportMouseDownEventHandler ExportMouseDown;
        public delegate void ExportMouseDownEventHandler(Object sender, System.Windows.Input.MouseButtonEventArgs e);
        #endregion

        #region Variable declaration
        /// <summary>
        /// this the userControl itself, because we need to set the color when the values (UP and down) changed.
        /// this control will do it its setUpAndDowncolor
        /// </summary>
        private bool mblnIsValueControl;
        /// <summary>
        /// Available canvas width in pixels. Until OnWidth_Change sets it, it stays 0, so any
        /// non-empty text counts as wider and will scroll.
        /// </summary>
        public int mintTextBlockWidht;

        private delegate void dlstratAnimation();
        private delegate void dlSetValueToTextBlock(string pstrText);
        private delegate void dlSetValueOrNameToTextBlock(string pstrText, bool pblnIsUp);
        #endregion

        #region Shared properties
        /// <summary>
        /// For Name Control
        /// </summary>
        /// <remarks></remarks>
        private static SolidColorBrush mUpBrushName;
        /// <summary>
        /// For Name Control
        /// </summary>
        /// <remarks></remarks>
        private static SolidColorBrush mDownBrushName;
        /// <summary>
        /// When index is up
        /// For Name Control
        /// </summary>
        /// <remarks></remarks>
        private static GradientStop mobjUPDarkerGradientName;
        private static GradientStop mobjDownLighterGradientName;
        private static GradientStop mobjUPLighterGradientName;
        private static GradientStop mobjDownDarkerGradientName;

        /// <summary>
        /// For Value Control
        /// </summary>
        /// <remarks></remarks>
        private static SolidColorBrush mUpBrushValue;
        /// <summary>
        /// For Value Control
        /// </summary>
        /// <remarks></remarks>
        private static SolidColorBrush mDownBrushValue;
        /// <summary>
        /// When index is up
        /// For Value Control
        /// </summary>
        /// <remarks></remarks>
        private static GradientStop mobjUPDarkerGradientValue;
        private static GradientStop mobjDownLighterGradientValue;
        private static GradientStop mobjUPLighterGradientValue;
        private static GradientStop mobjDownDarkerGradientValue;
        #endregion

        #region Intialization
        /// <summary>
        /// This function must be called to set values used for the the gradient color
        /// One time only
        /// </summary>
        /// <remarks></remarks>
        public static void InitalizeColors()
        {
            // Must be called once before any instance is built or recoloured, because every brush
            // and stop below is shared static state.
            mDownBrushName = new SolidColorBrush(System.Windows.Media.Color.FromRgb(166, 7, 7));
            mobjDownLighterGradientName = new GradientStop(System.Windows.Media.Color.FromRgb(225, 225, 83), 0.0f);
            mobjDownDarkerGradientName = new GradientStop(System.Windows.Media.Color.FromRgb(209, 164, 17), 1.0f);
            mUpBrushName = new SolidColorBrush(System.Windows.Media.Colors.White);
            // The lighter stop sits at offset 0 and the darker at 1, so with the vertical start
            // and end points the band goes light at the top to dark at the bottom.
            mobjUPLighterGradientName = new GradientStop(System.Windows.Media.Color.FromRgb(21, 198, 239), 0.0f);
            mobjUPDarkerGradientName = new GradientStop(System.Windows.Media.Color.FromRgb(0, 107, 134), 1.0f);

            mUpBrushValue = new SolidColorBrush(System.Windows.Media.Colors.White);
            mobjUPLighterGradientValue = new GradientStop(System.Windows.Media.Color.FromRgb(68, 186, 10), 0.0f);
            mobjUPDarkerGradientValue = new GradientStop(System.Windows.Media.Color.FromRgb(44, 124, 5), 1.0f);
            mDownBrushValue = new SolidColorBrush(System.Windows.Media.Colors.White);
            mobjDownLighterGradientValue = new GradientStop(System.Windows.Media.Color.FromRgb(224, 2, 2), 0.0f);
            mobjDownDarkerGradientValue = new GradientStop(System.Windows.Media.Color.FromRgb(137, 6, 6), 1.0f);
        }
        #endregion

        #region Properties
        /// <summary>
        /// Gets or sets the text shown by the textblock.
        /// </summary>
        /// <returns>Indices Name</returns>
        public string IndiceNameText
        {

            get { return tbmarquee.Text; }
            // The getter returns the text with the added leading space, so reading it and setting
            // it back grows the space each time.
            set { tbmarquee.Text = " " + value; }
        }
        #endregion

        #region Constructor
        /// <summary>
        /// Set the Doble click and Loaded Events
        /// </summary>
        /// <remarks></remarks>
        public ctnTextblockMarquee(string pstrIndiceName, bool pblnIsValueControl, double pdblFontSize, string pFontfamilyName, bool pblnBold = false)
        {
            Loaded += UserControl_Loaded;
            MouseDoubleClick += UserControl_MouseDoubleClick;
            // The handler name says right button, but it is attached to left button down and
            // forwarded as ExportMouseDown.
            MouseLeftButtonDown += ctnTextblockMarquee_MouseRightButtonDown;
            InitializeComponent();
            // A leading space is added to every text, here and in each setter, so it sits slightly
            // clear of the band's left edge.
            this.tbmarquee.Text = " " + pstrIndiceName;
            this.tbmarquee.FontSize = pdblFontSize;
            this.tbmarquee.FontFamily = new System.Windows.Media.FontFamily(pFontfamilyName);
            if (pblnBold)
                this.tbmarquee.FontWeight = System.Windows.FontWeights.Bold;

            //now define if the given control is value or name, it will defind the Background and text color
            this.mblnIsValueControl = pblnIsValueControl;
            if (pblnIsValueControl)
            {
                // A value whose text contains "(-" is painted with the down colours. Anything
                // else, including text with no sign, is painted as up.
                if (pstrIndiceName.Contains("(-"))
                {
                    // This reaches the static value brushes, so InitalizeColors must already have
                    // run. Otherwise null gradient stops are added and the foreground is set to
                    // null.
                    SetValueOrNameToTextBlock(pstrIndiceName, false);
                }
                else
                {
                    SetValueOrNameToTextBlock(pstrIndiceName, true);
                }
            }
            else
            {
                //-----------------------------
                //Description: Default color  (normal) for indice name
                //-----------------------------
                LinearGradientBrush objLGB = new LinearGradientBrush();
                objLGB.StartPoint = new System.Windows.Point(0.5f, 0.0f);
                objLGB.EndPoint = new System.Windows.Point(0.5f, 1.0f);
                objLGB.GradientStops.Add(mobjUPDarkerGradientName);
                objLGB.GradientStops.Add(mobjUPLighterGradientName);
                tbmarquee.Foreground = mUpBrushName;
                canMain.Background = objLGB;
                //---------------------------
            }

        }
        /// <summary>
        ///  Applies a new font to the textblock, then starts or stops the animation depending on the available width.
        /// </summary>
        /// <remarks></remarks>
        public void OnFontChange(double pdblFontSize, string pFontfamilyName, bool pblnBold = false)
        {
            this.tbmarquee.FontSize = pdblFontSize;
            this.tbmarquee.FontFamily = new System.Windows.Media.FontFamily(pFontfamilyName);
            if (pblnBold)
                this.tbmarquee.FontWeight = System.Windows.FontWeights.Bold;
            else
                tbmarquee.FontWeight = System.Windows.FontWeights.Normal;
            // Value controls always get white text after a font change. Name controls keep their
            // current foreground.
            if (mblnIsValueControl)
                this.tbmarquee.Foreground = System.Windows.Media.Brushes.White;
            // A wider text or a smaller font changes ActualWidth only after the next layout pass.
            // The layout is therefore updated so the comparison uses the width after this change.
            this.tbmarquee.UpdateLayout();
            if (this.mintTextBlockWidht >= this.tbmarquee.ActualWidth)
            {
                stopAnimation();
            }
            else
                startAnimation();
        }

        /// <summary>
        /// this function is used to change the text of the Indice.
        /// </summary>
        /// <remarks></remarks>
        public void SetIndicesName(string pstrIndiceName)
        {
            this.tbmarquee.Text = " " + pstrIndiceName;
        }
        #endregion

		#region events
		/// <summary>
        /// Start the timer
        /// </summary>
        /// <remarks></remarks>
        private void UserControl_Loaded(System.Object sender, System.Windows.RoutedEventArgs e)
        {
            //if the textblock is widder than the Canvas, start the animation
            if (this.mintTextBlockWidht < this.tbmarquee.ActualWidth)
            {
                // The timer is local and never disposed. It waits 5 seconds once, then stops
                // itself in the handler and starts the scroll if the text is still wider, so a
                // wide text stays still briefly after load. The check uses mintTextBlockWidht as
                // it stands at load; a narrow text never starts a timer here.
                System.Timers.Timer tmpTimer = new System.Timers.Timer();
                tmpTimer.Interval = 5000;
                tmpTimer.Elapsed += timerstate_Elapsed;
                tmpTimer.Start();
            }
        }
        /// <summary>
        /// Called each time the timer elapse
        /// </summary>
        /// <remarks></remarks>
        private void timerstate_Elapsed(System.Object sender, System.Timers.ElapsedEventArgs e)
        {
            ((System.Timers.Timer)sender).Stop();
            startAnimation();
        }
        /// <summary>
        ///  stop the animation
        /// </summary>
        /// <remarks></remarks>
        public void stopAnimation()
        {
            TextBlock tBlock = new TextBlock();
            tBlock.Text = this.tbmarquee.Text;
            tBlock.FontStyle = this.tbmarquee.FontStyle;
            tBlock.FontFamily = this.tbmarquee.FontFamily;
            tBlock.FontSize = this.tbmarquee.FontSize;
            tBlock.FontWeight = this.tbmarquee.FontWeight;
            tBlock.Background = this.tbmarquee.Background;
            tBlock.Foreground = this.tbmarquee.Foreground;
            // The animated Canvas.Left is removed by putting a fresh copy of the textblock in its
            // place. This assumes the textblock is child 0 and the only child of canMain.
            // Properties not copied here, such as Margin, go back to their defaults.
            canMain.Children.RemoveAt(0);
            // From here on the field points at the new copy, so later text and colour setters
            // reach the visible element.
            tbmarquee = tBlock;
            canMain.Children.Add(tbmarquee);
        }
        /// <summary>
        ///  Calle by the custom UserControl when there is a size change on Indices Name
        /// </summary>
        /// <remarks></remarks>
        public void OnWidth_Change(int pintWidth)
        {
            mintTextBlockWidht = pintWidth;
            // A width equal to the text's width counts as fitting, so the text does not scroll.
            if (pintWidth >= this.tbmarquee.ActualWidth)
            {
                //when new textblock size is smaller than the Canvas size, the animation will stop
                stopAnimation();
            }
            else
            {
                startAnimation();
            }
        }
        /// <summary>
        /// Start animation
        /// </summary>
        /// <remarks></remarks>
        private void startAnimation()
        {
            // Timer callbacks run on a thread pool thread, so this marshals the call to the UI
            // thread before touching the textblock or canvas. Invoke blocks the caller until the
            // animation has started.
            if (!this.Dispatcher.CheckAccess())
            {
                this.Dispatcher.Invoke(DispatcherPriority.Normal, new dlstratAnimation(startAnimation));
                return;
            }
            if (this.mintTextBlockWidht >= this.tbmarquee.ActualWidth)
                return;
            // Vertical gap between canvas and text; it is computed here but never read afterwards.
            double dblDifHeight = this.canMain.ActualHeight - this.tbmarquee.ActualHeight;
            tbmarquee.Margin = new System.Windows.Thickness(0, 0, 0, 0);
            DoubleAnimation newAnimation = new DoubleAnimation();
            newAnimation.From = 0;
            // The text is wider than the canvas here. Example: text 300 in canvas 200 gives 300 + 6 -
            // 200 = 106, so To = -106 and the text's right end ends 6 past the canvas edge.
            newAnimation.To = -(this.tbmarquee.ActualWidth + 6 - this.mintTextBlockWidht);
            newAnimation.AutoReverse = false;
            newAnimation.Duration = new System.Windows.Duration(TimeSpan.FromSeconds(10));
            // Each 10 second pass snaps back to Left = 0 and starts over, because AutoReverse is
            // off and the animation repeats forever.
            newAnimation.RepeatBehavior = System.Windows.Media.Animation.RepeatBehavior.Forever;
            this.tbmarquee.BeginAnimation(Canvas.LeftProperty, newAnimation);
        }

        /// <summary>
        /// Sets the text of the textblock, from any thread.
        /// </summary>
        ///<remarks>this function is for the Values</remarks>
        public void SetValueToTextBlock(string pstrText)
        {
            if (!this.Dispatcher.CheckAccess())
            {
                // Marshals to the UI thread and waits for it. Only the text changes; the colours
                // stay as they are.
                this.Dispatcher.Invoke(new dlSetValueToTextBlock(SetValueToTextBlock), pstrText);
                return;
            }
            tbmarquee.Text = " " + pstrText;
        }
        /// <summary>
        /// Sets the text of the textblock and, for a value control, the Up or Down colors.
        /// </summary>
        /// <remarks></remarks>
        public void SetValueOrNameToTextBlock(string pstrText, bool pblnIsUp)
        {
            if (!this.Dispatcher.CheckAccess())
            {
                this.Dispatcher.Invoke(new dlSetValueOrNameToTextBlock(SetValueOrNameToTextBlock), pstrText, pblnIsUp);
                return;
            }
            tbmarquee.Text = " " + pstrText;
            //COLORS STUFF
            if (this.mblnIsValueControl) {
                LinearGradientBrush objLGB = new LinearGradientBrush();
                objLGB.StartPoint = new System.Windows.Point(0.5f, 0.0f);
                objLGB.EndPoint = new System.Windows.Point(0.5f, 1.0f);
                //if this index is up, we must change its color
                if (pblnIsUp)
                {
                    // Stops are added darker then lighter for up, and lighter then darker for
                    // down. Their Offset values, not the order they are added in, decide where
                    // each colour appears.
                    objLGB.GradientStops.Add(mobjUPDarkerGradientValue);
                    objLGB.GradientStops.Add(mobjUPLighterGradientValue);
                    tbmarquee.Foreground = mUpBrushValue;
                }
                else
                {
                    objLGB.GradientStops.Add(mobjDownLighterGradientValue);
                    objLGB.GradientStops.Add(mobjDownDarkerGradientValue);
                    tbmarquee.Foreground = mDownBrushValue;
                }
                canMain.Background = objLGB;
                //raise event, because i need to change the name background. an the same color
                if (SetNameBackGroundOnValuesChanged != null)
                    SetNameBackGroundOnValuesChanged(pblnIsUp);
            }
        }

        /// <summary>
        /// Recolours a name control using the name palette. There is no dispatcher check, so it
        /// must be called on the UI thread.
        /// </summary>
        public void SetForgroundOnlyForName(bool pblnIsUp)
        {
            LinearGradientBrush objLGB = new LinearGradientBrush();
            objLGB.StartPoint = new System.Windows.Point(0.5f, 0.0f);
            objLGB.EndPoint = new System.Windows.Point(0.5f, 1.0f);
            //if this index is up, we must change its color
            if (pblnIsUp)
            {
                objLGB.GradientStops.Add(mobjUPDarkerGradientName);
                objLGB.GradientStops.Add(mobjUPLighterGradientName);
                tbmarquee.Foreground = mUpBrushName;
            }
            else
            {
                objLGB.GradientStops.Add(mobjDownLighterGradientName);
                objLGB.GradientStops.Add(mobjDownDarkerGradientName);
                tbmarquee.Foreground = mDownBrushName;
            }
            canMain.Background = objLGB;
        }
        #endregion

        #region Event triggers
        private void UserControl_MouseDoubleClick(object sender, System.Windows.Input.MouseButtonEventArgs e)
        {
            if (ExportMouseDobleClick != null) ExportMouseDobleClick(sender, e);
        }
        private void ctnTextblockMarquee_MouseRightButtonDown(object sender, System.Windows.Input.MouseButtonEventArgs e)
        {
            if (ExportMouseDown != null) ExportMouseDown(sender, e);
        }
        #endregion
    }

}
