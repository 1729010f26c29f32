/*
 * Carries failure details from a fluid property library call. The detailed constructor stores the
 * library, the function, an error code, the library's message and a parameter string, and
 * GetDetailedMessage formats them into a multi-line report. GetParameterList builds a parameter
 * string that suits the last constructor argument.
 */
using System;
namespace MELTEREN.Fluids
{
	[Serializable]
	public class BRITERIOPropsException : System.ApplicationException
	{
		public BRITERIOPropsException(int errorCode, string libraryName, string functionCall, string libraryMessage
			, string parameters)
			: base(libraryMessage)
		{
			// String.Copy throws on null, so libraryName and functionCall must be non-null here.
			mLibraryName = System.String.Copy(libraryName);
			mFunctionCall = System.String.Copy(functionCall);
			mLibraryMessage = libraryMessage;
			mParameters = parameters;
			mErrorCode = errorCode;
		}

		public BRITERIOPropsException(string message)
			: base(message)
		{
			// The library fields stay null in this form, and GetDetailedMessage prints them as
			// empty text.
			mErrorCode = 0;
		}

		public void Clear()
		{
			mErrorCode = 0;
			mLibraryMessage = "";
			mFunctionCall = "";
		}

		public int ErrorCode
		{
			get
			{
				return mErrorCode;
			}
			set
			{
				mErrorCode = value;
			}
		}

		public string GetDetailedMessage()
		{
			System.Text.StringBuilder sb = new System.Text.StringBuilder("Property Routines Error:\n");
			sb.Append("\tLibrary : ");
			sb.Append(mLibraryName);
			sb.Append(" ; Function Call : ");
			sb.Append(mFunctionCall);
			sb.Append("\n");
			sb.Append("\tError Code : ");
			sb.Append(mErrorCode);
			sb.Append("\n");
			sb.Append("\tLibrary Message : ");
			sb.Append(mLibraryMessage);
			sb.Append("\n\t");
			sb.Append(mParameters);
			return sb.ToString();
		}

		public static string GetParameterList(string param1, double value1, string param2
			, double value2)
		{
			System.Text.StringBuilder sb = new System.Text.StringBuilder("Parameters : ");
			sb.Append(param1);
			sb.Append(" : ");
			// Numbers are formatted with the current culture.
			sb.Append(value1);
			// An empty param2 drops the second pair: ("T", 300, "", 0) yields "Parameters : T :
			// 300".
			if (param2.Length > 0)
			{
				sb.Append(" , ");
				sb.Append(param2);
				sb.Append(" : ");
				sb.Append(value2);
			}
			return sb.ToString();
		}

		private string mLibraryMessage;

		private string mFunctionCall;

		private string mLibraryName;

		private string mParameters;

		private int mErrorCode;
	}
}
