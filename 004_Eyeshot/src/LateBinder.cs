/// <summary>
/// Static wrapper around one shared BindingEngine; each public method forwards to that engine's
/// ddq, always passing true.
/// </summary>
internal sealed class LateBinder
     {
        /// <summary>
        /// Private, so callers go through the static members only.
        /// </summary>
        private LateBinder()
         {
         

}
        private static readonly BindingEngine instance;
        /// <summary>
        /// Runs once before any static member is used, so every caller gets the same engine.
        /// </summary>
        static LateBinder()
         {
             instance = new BindingEngine(ErrorMessages.fjn(1687147348));
         }
         
         public static BindingEngine GetInstance()
         {
             return instance;
         }
         public static string InvokeByName(string name, object[] args)
         {
             // Returns the string that ddq gives back.
             return instance.ddq(name, true, args);
         }
         public static void InvokeOnObject(object target, bool option, object[] args)
         {
             instance.ddq(target, true, option, args);
         }
         public static void InvokeOnControl(System.Windows.Forms.Control control, bool option, object[] args)
         {
             instance.ddq(control, true, option, args);
         }
    }
