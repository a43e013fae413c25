using System;
using System.Data;
using System.Diagnostics;
using System.CodeDom.Compiler;
using System.ComponentModel;

/// <remarks/>
[System.Diagnostics.DebuggerStepThroughAttribute()]
[System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3761.0")]
public sealed class TableLoadCompletedEventArgs2 : System.ComponentModel.AsyncCompletedEventArgs
{
   private object[] results;

   internal TableLoadCompletedEventArgs2(object[] results, System.Exception exception, bool cancelled, object userState) :
      base(exception, cancelled, userState)
   {
      this.results = results;
   }

   /// <remarks/>
   public DataTable GetTable()
   {
      this.RaiseExceptionIfNecessary();
      return ((DataTable)(this.results[0]));
   }
}

/// <remarks/>
[System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3761.0")]
[System.Diagnostics.DebuggerStepThroughAttribute()]
public sealed class TableFetchCompletedEventArgs : System.ComponentModel.AsyncCompletedEventArgs
{
   private object[] results;

   internal TableFetchCompletedEventArgs(object[] results, System.Exception exception, bool cancelled, object userState) :
      base(exception, cancelled, userState)
   {
      this.results = results;
   }

   /// <remarks/>
   public DataTable GetTable()
   {
      this.RaiseExceptionIfNecessary();
      return ((DataTable)(this.results[0]));
   }
}
