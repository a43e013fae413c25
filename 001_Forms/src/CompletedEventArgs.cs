using System;
using System.CodeDom.Compiler;
using System.ComponentModel;
using System.Data;
using System.Diagnostics;

[DebuggerStepThrough]
[GeneratedCode("System.Web.Services", "4.8.3761.0")]
public sealed class TableLoadCompletedEventArgs : AsyncCompletedEventArgs
{
    private object[] results;

    internal TableLoadCompletedEventArgs(object[] results, Exception exception, bool cancelled, object userState)
        : base(exception, cancelled, userState)
    {
        this.results = results;
    }

    public DataTable GetTable()
    {
        this.RaiseExceptionIfNecessary();
        return (DataTable)this.results[0];
    }
}

[DebuggerStepThrough]
[GeneratedCode("System.Web.Services", "4.8.3761.0")]
public sealed class TextCompletedEventArgs : AsyncCompletedEventArgs
{
    private object[] results;

    internal TextCompletedEventArgs(object[] results, Exception exception, bool cancelled, object userState)
        : base(exception, cancelled, userState)
    {
        this.results = results;
    }

    public string GetText()
    {
        this.RaiseExceptionIfNecessary();
        return (string)this.results[0];
    }
}

[GeneratedCode("System.Web.Services", "4.8.3761.0")]
[DebuggerStepThrough]
public sealed class TableQueryCompletedEventArgs : AsyncCompletedEventArgs
{
    private object[] results;

    internal TableQueryCompletedEventArgs(object[] results, Exception exception, bool cancelled, object userState)
        : base(exception, cancelled, userState)
    {
        this.results = results;
    }

    public DataTable GetTable()
    {
        this.RaiseExceptionIfNecessary();
        return (DataTable)this.results[0];
    }
}
