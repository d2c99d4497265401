/*
 * Holds a string that remote callers reach through a MarshalByRefObject proxy, seeded with fixed
 * text, tracing construction and every access.
 */
using System;
using System.Diagnostics;

namespace ActivationObjectsCS
{
   public class ClientActivated : MarshalByRefObject
   {
      private String MyInternalString;

      public ClientActivated() 
      {
         MyInternalString = "Initial state of client-activated object";
         // Fires once per instance, so trace output counts constructions.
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
        MyInternalString = value;
       }
      }
   }
}
