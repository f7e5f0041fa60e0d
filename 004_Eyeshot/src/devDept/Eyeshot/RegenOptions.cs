namespace devDept.Eyeshot{
	/// <summary>
	/// Class to specify options when calling <see cref="Entity.Regen(RegenParams)"/> method.
	/// </summary>
	public class RegenOptions {

		/// <summary>
		/// Defaults are synchronous regeneration, no silhouette preprocessing and "Regen..." as the
		/// progress text.
		/// </summary>
		private bool async=false;
		private bool preProcessSilhouettes=false;

		private string progressBarText = "Regen...";
		/// <summary>
		/// Count and ExecutionTime stay 0 until the internal setters write them after a
		/// regeneration.
		/// </summary>
		private int count;
		private long executionTime;

		/// <summary>
		/// Initializes a new instance of the <see cref="RegenOptions" /> class.
		/// </summary>
		public RegenOptions(){
		}

		/// <summary>
		/// Gets or sets a value indicating whether the method will be called asynchronously or not.
		/// </summary>
		public bool Async {
			get { return async; }
			set { async = value; }
		}

		/// <summary>
		/// Gets or sets a value indicating whether to perform a preprocessing of silhouettes or not.
		/// </summary>
		public bool PreProcessSilhouettes {
			get { return preProcessSilhouettes; }
			set { preProcessSilhouettes = value; }
		}

		/// <summary>
		/// Gets or sets value indicating the string to display in progress status bar.
		/// </summary>
		public string ProgressBarText {
			get { return progressBarText; }
			set { progressBarText = value; }
		}

		/// <summary>
		/// Gets the number of Entities regenerated.
		/// </summary>
		public int Count {
			get { return count; }
		}

		internal void SetCount(int value) {
			count = value;
		}

		/// <summary>
		/// Gets the time in milliseconds used to do the regeneration. This value is valid just when <see cref="RegenOptions.Async"/> is set to false.
		/// </summary>
		public long ExecutionTime {
			get { return executionTime; }
		}

		/// <summary>
		/// Per the property's contract, this value has meaning only for a synchronous regeneration.
		/// </summary>
		internal void SetExecutionTime(long value) {
			executionTime = value;
		}

	}

}
