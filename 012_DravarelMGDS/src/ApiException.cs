using System;

namespace Dravarel.MGDS
{
	//
	// Base class for all errors occurring in CADfiler-API calls.
	//
	public abstract class ApiException : System.ApplicationException
	{
		/// <summary>
		/// elist holds alternating error type and error code values.
		/// </summary>
		internal ApiException(string msg, string fn, int[] elist) : base(msg)
		{
			_function = fn;
			_errorNums = elist;
		}

		internal ApiException(string msg, string fn) : base(msg)
		{
			_function = fn;
			_errorNums = null;
		}

		//
		// ApiFunction holds the name of the Api function which failed.
		//
		public string ApiFunction
		{
			get { return _function; }
		}

		//
		// Checks whether the given error type/error pair is among the _errorNums data.
		//
		public bool ErrorOccurred(AppErrorType type, AppError err)
		{
			// With no error list, as from the two-argument constructor, no pair can match.
			if (_errorNums == null)
				return false;

			// The data is read as type/code pairs; a trailing odd element is ignored, so { 3, 7, 5
			// } checks only the pair (3, 7).
			for (int i = 0; i + 1 < _errorNums.Length; i += 2)
			{
				if (_errorNums[i] == (int)type && _errorNums[i + 1] == (int)err)
					return true;
			}
			return false;
		}

		// error type/error code pairs

		private int[] _errorNums;

		// name of failing API call

		private string _function;
	}
}
