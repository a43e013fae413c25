using System;
using System.Data;
#pragma warning disable 1591

[System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3761.0")]
[System.Diagnostics.DebuggerStepThroughAttribute()]
public sealed class FirstTableCompletedEventArgs : System.ComponentModel.AsyncCompletedEventArgs {

	private object[] results;

	internal FirstTableCompletedEventArgs(object[] results, System.Exception exception, bool cancelled, object userState) :
			base(exception, cancelled, userState) {
		this.results = results;
	}

	public DataTable GetFirstTable() {
		this.RaiseExceptionIfNecessary();
		return ((DataTable)(this.results[0]));
	}
}

[System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3761.0")]
[System.Diagnostics.DebuggerStepThroughAttribute()]
public sealed class SecondTableCompletedEventArgs : System.ComponentModel.AsyncCompletedEventArgs {

	private object[] results;

	internal SecondTableCompletedEventArgs(object[] results, System.Exception exception, bool cancelled, object userState) :
			base(exception, cancelled, userState) {
		this.results = results;
	}

	public DataTable GetSecondTable() {
		this.RaiseExceptionIfNecessary();
		return ((DataTable)(this.results[0]));
	}
}

[System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3761.0")]
[System.Diagnostics.DebuggerStepThroughAttribute()]
public sealed class ThirdTableCompletedEventArgs : System.ComponentModel.AsyncCompletedEventArgs {

	private object[] results;

	internal ThirdTableCompletedEventArgs(object[] results, System.Exception exception, bool cancelled, object userState) :
			base(exception, cancelled, userState) {
		this.results = results;
	}

	public DataTable GetThirdTable() {
		this.RaiseExceptionIfNecessary();
		return ((DataTable)(this.results[0]));
	}
}
#pragma warning restore 1591
