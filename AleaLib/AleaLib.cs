/*
 * Declares managed interop types for a COM control whose dispatch interface offers open, close,
 * and single or bulk generation of bytes, unsigned words and doubles. Code creates the control
 * through the Alea interface, which the runtime maps to AleaClass through its CoClass attribute.
 * Each call then goes through IDispatch, using the DispId numbers that AleaClass and _DAlea share.
 * The event side pairs _DAleaEvents with a sink helper that records its connection cookie, but the
 * event interface declares no members.
 */
namespace AleaLib
{
	using System;
	using System.Runtime.CompilerServices;
	using System.Runtime.InteropServices;

	/// <summary>
	/// Carries the same Guid as _DAlea, so a cast to it queries that dispatch interface, and with
	/// CoClass the expression new Alea() constructs an AleaClass.
	/// </summary>
	[ComImport,
	Guid("92E4FC34-8F40-479F-950C-8C1A6BE87D04"),
	CoClass(typeof(AleaClass))]
	public interface Alea : _DAlea, _DAleaEvents_Event
	{
	}

	/// <summary>
	/// Event dispatch interface that AleaClass names in ComSourceInterfaces; it declares no
	/// members, so no callbacks are mapped.
	/// </summary>
	[ComImport,
	Guid("17B8AC45-F3B0-48C4-85BF-6CC319C34C10"),
	InterfaceType(ComInterfaceType.InterfaceIsIDispatch),
	TypeLibType(TypeLibTypeFlags.FHidden | TypeLibTypeFlags.FDispatchable)]
	public interface _DAleaEvents
	{
	}

	/// <summary>
	/// Managed event view that the runtime pairs with _DAleaEvents_EventProvider; with no events
	/// declared it offers nothing to subscribe to.
	/// </summary>
	[ComEventInterface(typeof(_DAleaEvents), typeof(_DAleaEvents_EventProvider)),
	ComVisible(false),
	TypeLibType(TypeLibTypeFlags.FHidden)]
	public interface _DAleaEvents_Event
	{
	}

	/// <summary>
	/// Implements the event interface so an instance can be advised on the connection point;
	/// ClassInterface None exposes only _DAleaEvents to COM.
	/// </summary>
	[TypeLibType(TypeLibTypeFlags.FHidden)]
	[ClassInterface(ClassInterfaceType.None)]
	public sealed class _DAleaEvents_SinkHelper : AleaLib._DAleaEvents
	{
		/// <summary>
		/// This holds the connection-point cookie for this sink. Zero means no advise is recorded,
		/// and it should hold the value returned when advising so the sink can be unadvised.
		/// </summary>
		public int m_dwCookie;

		/// <summary>
		/// Internal, so only this assembly can create sinks.
		/// </summary>
		internal _DAleaEvents_SinkHelper()
		{
			m_dwCookie = 0;
		}
	}

	/// <summary>
	/// FCanCreate allows direct instantiation; the extern members have no managed body and the
	/// runtime forwards each call to the COM object.
	/// </summary>
	[ComImport,
	Guid("A348C33E-4441-49ED-857D-6434532016FC"),
	ComSourceInterfaces("AleaLib._DAleaEvents\0\0"),
	ClassInterface(ClassInterfaceType.None),
	TypeLibType(TypeLibTypeFlags.FCanCreate | TypeLibTypeFlags.FControl)]
	public class AleaClass : _DAlea, Alea, AleaLib._DAleaEvents_Event
	{

		/// <summary>
		/// The DispId values are the dispatch identifiers the component exposes for its members.
		/// Each must match the same member in _DAlea, or a call reaches the wrong method.
		/// </summary>
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
		[DispId(1)]
		public virtual extern void Open();

		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
		[DispId(2)]
		public virtual extern void Close();

		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
		[DispId(3)]
		public virtual extern byte GetRandomByte();

		/// <summary>
		/// Bulk calls take a requested count and return the values inside one VARIANT boxed as
		/// object, which the caller must cast.
		/// </summary>
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
		[DispId(4)]
		public virtual extern void GetRandomBytes([In] uint length, [MarshalAs(UnmanagedType.Struct)] out object array);

		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
		[DispId(5)]
		public virtual extern uint GetRandomWord();

		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
		[DispId(6)]
		public virtual extern void GetRandomWords([In] uint length, [MarshalAs(UnmanagedType.Struct)] out object array);

		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
		[DispId(7)]
		public virtual extern double GetRandomDouble();

		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
		[DispId(8)]
		public virtual extern void GetRandomDoubles([In] uint length, [MarshalAs(UnmanagedType.Struct)] out object array);
	}

	/// <summary>
	/// Declared IDispatch-only, so calls are late-bound by DispId rather than by vtable slot order.
	/// </summary>
	[ComImport,
	TypeLibType(TypeLibTypeFlags.FDispatchable),
	Guid("92E4FC34-8F40-479F-950C-8C1A6BE87D04"),
	InterfaceType(ComInterfaceType.InterfaceIsIDispatch)]
	public interface _DAlea
	{
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
		[DispId(1)]
		void Open();

		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
		[DispId(2)]
		void Close();

		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
		[DispId(3)]
		byte GetRandomByte();

		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
		[DispId(4)]
		void GetRandomBytes([In] uint length, [MarshalAs(UnmanagedType.Struct)] out object array);

		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
		[DispId(5)]
		uint GetRandomWord();

		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
		[DispId(6)]
		void GetRandomWords([In] uint length, [MarshalAs(UnmanagedType.Struct)] out object array);

		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
		[DispId(7)]
		double GetRandomDouble();

		/// <summary>
		/// As with the other bulk members, results arrive only through the out VARIANT; the method
		/// returns nothing itself.
		/// </summary>
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
		[DispId(8)]
		void GetRandomDoubles([In] uint length, [MarshalAs(UnmanagedType.Struct)] out object array);

	}
}
