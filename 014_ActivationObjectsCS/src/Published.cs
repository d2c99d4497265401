/*
 * Serves one string over a MarshalByRefObject reference, starting from fixed text and tracing its
 * constructor, each read and each write.
 */
using System;
using System.Diagnostics;

namespace ActivationObjectsCS
{
   public class Published : MarshalByRefObject
   {
      private String MyInternalString;

      public Published() 
      {
         MyInternalString = "Initial state of published object";
         Trace.WriteLine(this.ToString() + ":ctor");
      }

      public String MyString 
      {
       get 
       {
        Trace.WriteLine(this.ToString() + ":getMyString");
        return MyInternalString;
       }

       set 
       {
        Trace.WriteLine(this.ToString() + ":setMyString");
        // Any value, null included, replaces the string without checks.
        MyInternalString = value;
       }
      }
   }
}
