/*
 * Declares a COM-imported interface through which managed code hands an ADODB connection to a COM
 * object or gets it back, runs SQL that returns an ADODB recordset, makes transaction calls and
 * reads or writes two timeout values. The members have no bodies; InternalCall leaves each call to
 * the runtime's COM interop.
 */
using System;
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;
using ADODB;

namespace ParcelasTemp {
    [TypeLibType(4304), Guid("E2F403FD-5A0D-4301-B944-53D726CD4B87")]
    [ComImport]
    public interface _clsUAUConnection {
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(1610809350)]
        [return: MarshalAs(UnmanagedType.Interface)]
        ADODB.Connection ConexaoBD();

        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(1610809351)]
        void SetConexaoBD([MarshalAs(UnmanagedType.Interface), In, Out] ref ADODB.Connection Conexao);

        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(1610809352)]
        void FecharConexao();

        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(1610809353)]
        void BeginTrans();

        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(1610809354)]
        void CommitTrans();

        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(1610809355)]
        void RollbackTrans();

        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(1610809356)]
        [return: MarshalAs(UnmanagedType.Interface)]
        ADODB.Recordset Execute([MarshalAs(UnmanagedType.BStr), In] string SqlCommand, [MarshalAs(UnmanagedType.Struct), In, Out, Optional] ref object RecordsAffected, [In] ADODB.CommandTypeEnum Options = ADODB.CommandTypeEnum.adCmdUnspecified);

        /// <summary>
        /// The getter and setter share one DispId, which makes them a single COM property; the
        /// setter takes its int by ref.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [SpecialName]
        [DispId(1745027075)]
        [return: MarshalAs(UnmanagedType.I4)]
        int get_CommandTimeout();

        [MethodImpl(MethodImplOptions.InternalCall)]
        [SpecialName]
        [DispId(1745027075)]
        void set_CommandTimeout([MarshalAs(UnmanagedType.I4), In, Out] ref int p0);

        /// <summary>
        /// This pair also shares a DispId, forming a second property.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [SpecialName]
        [DispId(1745027074)]
        [return: MarshalAs(UnmanagedType.I4)]
        int get_ConnectionTimeout();

        [MethodImpl(MethodImplOptions.InternalCall)]
        [SpecialName]
        [DispId(1745027074)]
        void set_ConnectionTimeout([MarshalAs(UnmanagedType.I4), In, Out] ref int p0);

        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(1610809357)]
        bool EmTrasacao();
    }
}
