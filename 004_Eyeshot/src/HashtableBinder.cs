/// <summary>
/// Binder over a Hashtable that hands its context and table straight to BinderBase.
/// </summary>
internal sealed class HashtableBinder : BinderBase
    {
        internal HashtableBinder(BindingContext context, System.Collections.Hashtable table) : base(context, table)
        {
        }
    }
