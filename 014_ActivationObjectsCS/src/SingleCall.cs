/*
 * Wraps one string in a MarshalByRefObject, reached by reference, starting from fixed text and
 * tracing each step.
 */
using System;
using System.Diagnostics;

namespace ActivationObjectsCS
{
   public class SingleCall : MarshalByRefObject
   {
      private String MyInternalString;

      public SingleCall() 
      {
         MyInternalString = "Initial state of single-call object";
         Trace.WriteLine(this.ToString() + ":ctor");
      }

      public String MyString 
      {
       get 
       {
        // Default ToString yields the full type name, prefixing each trace message.
        Trace.WriteLine(this.ToString() + ":getMyString");
        return MyInternalString;
       }

       set 
       {
        Trace.WriteLine(this.ToString() + ":setMyString");
        MyInternalString = value;
       }
      }
   }
}
