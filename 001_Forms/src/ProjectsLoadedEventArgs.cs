/// <remarks/>
[global::System.Diagnostics.DebuggerStepThroughAttribute()]
[global::System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3761.0")]
public sealed class ProjectsLoadedEventArgs : System.ComponentModel.AsyncCompletedEventArgs {
    /// <summary>
    /// Results of the asynchronous call; only the first element is read.
    /// </summary>
    private object[] results;

    internal ProjectsLoadedEventArgs(object[] results, System.Exception exception, bool cancelled, object userState) :
            base(exception, cancelled, userState) {
        this.results = results;
    }

    /// <remarks/>
    public System.Data.DataTable GetProjects() {
        // Throws the stored exception, or signals cancellation, before any result is touched.
        this.RaiseExceptionIfNecessary();
        // Casts the first result to the projects table.
        return ((System.Data.DataTable)(this.results[0]));
    }
}
