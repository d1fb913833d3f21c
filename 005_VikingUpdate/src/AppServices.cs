using Microsoft.VisualBasic;
using Microsoft.VisualBasic.ApplicationServices;
using Microsoft.VisualBasic.CompilerServices;
using System;
using System.CodeDom.Compiler;
using System.Collections;
using System.ComponentModel;
using System.ComponentModel.Design;
using System.Diagnostics;
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;

[StandardModule]
[HideModuleName]
[GeneratedCode("MyTemplate", "11.0.0.0")]
internal sealed class AppServices
{
    private static readonly InstanceHolder<MyComputer> computerHolder = new InstanceHolder<MyComputer>();

    private static readonly InstanceHolder<MyApplication> applicationHolder = new InstanceHolder<MyApplication>();

    private static readonly InstanceHolder<User> userHolder = new InstanceHolder<User>();

    private static InstanceHolder<FormsCollection> formsHolder = new InstanceHolder<FormsCollection>();

    private static readonly InstanceHolder<WebServicesCollection> webServicesHolder = new InstanceHolder<WebServicesCollection>();

    [HelpKeyword("My.Computer")]
    internal static MyComputer Computer
    {
        [DebuggerHidden]
        get
        {
            return computerHolder.GetInstance();
        }
    }

    [HelpKeyword("My.Application")]
    internal static MyApplication Application
    {
        [DebuggerHidden]
        get
        {
            return applicationHolder.GetInstance();
        }
    }

    [HelpKeyword("My.User")]
    internal static User User
    {
        [DebuggerHidden]
        get
        {
            return userHolder.GetInstance();
        }
    }

    [HelpKeyword("My.Forms")]
    internal static FormsCollection Forms
    {
        [DebuggerHidden]
        get
        {
            return formsHolder.GetInstance();
        }
    }

    [HelpKeyword("My.WebServices")]
    internal static WebServicesCollection WebServices
    {
        [DebuggerHidden]
        get
        {
            return webServicesHolder.GetInstance();
        }
    }

    [EditorBrowsable(EditorBrowsableState.Never)]
    [MyGroupCollection("System.Windows.Forms.Form", "Create__Instance__", "Dispose__Instance__", "My.MyProject.Forms")]
    internal sealed class FormsCollection
    {
        [ThreadStatic]
        private static Hashtable formBeingCreated;

        [EditorBrowsable(EditorBrowsableState.Never)]
        public UpdateForm MainFormInstance;

        [EditorBrowsable(EditorBrowsableState.Never)]
        [DebuggerHidden]
        public FormsCollection()
        {
        }

        [EditorBrowsable(EditorBrowsableState.Never)]
        public override bool Equals(object o)
        {
            return base.Equals(RuntimeHelpers.GetObjectValue(o));
        }

        [EditorBrowsable(EditorBrowsableState.Never)]
        public override int GetHashCode()
        {
            return base.GetHashCode();
        }

        [EditorBrowsable(EditorBrowsableState.Never)]
        public override string ToString()
        {
            return base.ToString();
        }
    }

    [EditorBrowsable(EditorBrowsableState.Never)]
    [MyGroupCollection("System.Web.Services.Protocols.SoapHttpClientProtocol", "Create__Instance__", "Dispose__Instance__", "")]
    internal sealed class WebServicesCollection
    {
        [DebuggerHidden]
        [EditorBrowsable(EditorBrowsableState.Never)]
        public WebServicesCollection()
        {
        }

        [DebuggerHidden]
        [EditorBrowsable(EditorBrowsableState.Never)]
        public override bool Equals(object o)
        {
            return base.Equals(RuntimeHelpers.GetObjectValue(o));
        }

        [DebuggerHidden]
        [EditorBrowsable(EditorBrowsableState.Never)]
        public override int GetHashCode()
        {
            return base.GetHashCode();
        }

        [DebuggerHidden]
        [EditorBrowsable(EditorBrowsableState.Never)]
        public override string ToString()
        {
            return base.ToString();
        }
    }

    [EditorBrowsable(EditorBrowsableState.Never)]
    [ComVisible(false)]
    internal sealed class InstanceHolder<T0> where T0 : new()
    {
        [ThreadStatic]
        private static T0 threadStaticValue;

        [DebuggerHidden]
        [EditorBrowsable(EditorBrowsableState.Never)]
        public InstanceHolder()
        {
        }

        [DebuggerHidden]
        internal T0 GetInstance()
        {
            if (InstanceHolder<T0>.threadStaticValue == null)
            {
                InstanceHolder<T0>.threadStaticValue = Activator.CreateInstance<T0>();
            }
            return InstanceHolder<T0>.threadStaticValue;
        }
    }
}
