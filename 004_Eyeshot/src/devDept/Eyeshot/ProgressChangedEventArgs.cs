using System;
using System.ComponentModel;

namespace devDept.Eyeshot {
	/// <summary>
	/// Provides data for <see cref="ViewportLayout.DoWorkProgress"/> event.
	/// </summary>
	public class ProgressChangedEventArgs : EventArgs {
	
		/// <summary>
		/// Both fields are readonly, so an instance never changes after construction and every
		/// handler sees the same values.
		/// </summary>
		private readonly int progress;
		private readonly string text;

		/// <summary>
		/// Initializes a new instance of the <see cref="ProgressChangedEventArgs"/> class.
		/// </summary>
		/// <param name="progress">The asynchronous task progress percentage.</param>
		/// <param name="text">The text related to last operation performed.</param>
		public ProgressChangedEventArgs(int progress, string text) {

			this.progress = progress;
			// Text is stored as given and may be null; only the single-argument constructor
			// substitutes an empty string.
			this.text = text; 
		}
		
		/// <summary>
		/// Initializes a new instance of the <see cref="ProgressChangedEventArgs"/> class.
		/// </summary>
		/// <param name="progress">The asynchronous task progress percentage.</param>
		public ProgressChangedEventArgs(int progress) : this(progress, string.Empty) { }

		/// <summary>
		/// Gets the progress percentage.
		/// </summary>
		public int Progress {
			get { return progress; }
		}

		/// <summary>
		/// Gets the text related to last operation performed.
		/// </summary>
		public string Text {
			get { return text; }
		}
	}
}
